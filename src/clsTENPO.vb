Namespace Global.clsTENPO

    ' 店舗マスタクラス
    Public Class mclsTENPO
    End Class

End Namespace
