Namespace Global.clsSYOHN

    ' 商品マスタクラス
    Public Class mclsSYOHN
    End Class

End Namespace
