Namespace Global.clsBUNRI

    ' 分類マスタクラス
    Public Class mclsBUNRI
    End Class

End Namespace
