Namespace Global.clsBUMON

    ' 部門マスタクラス
    Public Class mclsBUMON
    End Class

End Namespace
