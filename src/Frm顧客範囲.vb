Namespace Global.Frm顧客範囲

    ' 顧客範囲画面：会社の店舗一覧を表示する
    Public Class mFrm顧客範囲
        Inherits Form

        Public Structure Command項目
            Public mstr名称 As String
        End Structure

        Public Structure チェックボックス項目
            Public mstr名称 As String
        End Structure

        Public Structure 項目
            Public mint種類 As Integer
        End Structure

        ''' <summary>
        ''' Load fills this table once and keys it on CD, so a store can be looked up by its code
        ''' with Rows.Find.
        ''' </summary>
        Public gdtbTenpo As New DataTable

        Private Sub mFrm顧客範囲_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            ' MT2173.mcnnMate must already be open and gintIni会社 must be set, because the query
            ' runs when the form loads.
            Dim cmd As New OracleClient.OracleCommand("SELECT CD, NM FROM TENPO WHERE KAISYA = :KAISYA ORDER BY CD", MT2173.mcnnMate)
            cmd.Parameters.AddWithValue("KAISYA", MT2173.gintIni会社)
            gdtbTenpo.Load(cmd.ExecuteReader())
            ' Setting the key throws if CD holds duplicate or null values for this company.
            gdtbTenpo.PrimaryKey = {gdtbTenpo.Columns("CD")}

            '店舗名一覧
            Dim lstTenpo As New ListBox With {.Dock = DockStyle.Fill, .DisplayMember = "NM", .DataSource = gdtbTenpo}
            Controls.Add(lstTenpo)
        End Sub
    End Class

End Namespace
