Namespace Global.clsCommDB

    ' 共通DBクラス
    Public Class mclsCommDB
    End Class

End Namespace
