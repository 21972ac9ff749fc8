Namespace Global.clsTANTO

    ' 担当者マスタクラス
    Public Class mclsTANTO
    End Class

End Namespace
