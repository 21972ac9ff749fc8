Imports Mono.Data.Sqlite
Imports Xunit

' 一時DB（src/Mate.sql と stubs/Mate.sql）で名称取得を試す
Public Class ModMT2173_MainTests

    ''' <summary>
    ''' This runs once before any test in this class, so all the tests share one database, one
    ''' connection and one loaded form.
    ''' </summary>
    Shared Sub New()
        Dim strRoot As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..")
        ' GetTempFileName creates a new empty file, so each run starts with only the rows that the
        ' two scripts insert.
        Dim strDb As String = "Data Source=" & IO.Path.GetTempFileName()
        Using cnn As New SqliteConnection(strDb)
            cnn.Open()
            For Each strSql As String In {"src/Mate.sql", "stubs/Mate.sql"}
                Call New SqliteCommand(IO.File.ReadAllText(IO.Path.Combine(strRoot, strSql)), cnn).ExecuteNonQuery()
            Next
        End Using

        '起動と同じ順：会社、接続、画面のLoad
        gintIni会社 = 1
        ' The connection must be open before Show, because Show raises Load, which queries TENPO
        ' through it for company 1.
        mcnnMate.ConnectionString = strDb
        mcnnMate.Open()
        gFrm顧客範囲.Show()
    End Sub

    <Fact>
    Public Sub 店舗名称取得()
        Assert.Equal("本店", gFnc店舗名称取得(1))
        Assert.Equal("駅前店", gFnc店舗名称取得(2))
        ' Codes 3 and 99 are expected to give an empty string rather than Nothing.
        Assert.Equal("", gFnc店舗名称取得(3))
        Assert.Equal("", gFnc店舗名称取得(99))
    End Sub

    <Fact>
    Public Sub 顧客名称取得()
        Assert.Equal("山田商店", gFnc顧客名称取得(1001))
        Assert.Equal("鈴木商事", gFnc顧客名称取得(1002))
        Assert.Equal("", gFnc顧客名称取得(9999))
    End Sub

    <Fact>
    Public Sub 地区名称取得()
        Assert.Equal("東地区", gFnc地区名称取得(1))
        Assert.Equal("", gFnc地区名称取得(2))
    End Sub

    <Fact>
    Public Sub 郵便名称取得()
        Assert.Equal("東京都千代田区", gFnc郵便名称取得("123-4567"))
        ' An empty code, a lone hyphen and unregistered text must all come back as an empty string
        ' too.
        Assert.Equal("", gFnc郵便名称取得(""))
        Assert.Equal("", gFnc郵便名称取得("-"))
        Assert.Equal("", gFnc郵便名称取得("未登録"))
    End Sub

End Class
