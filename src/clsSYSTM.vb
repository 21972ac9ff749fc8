Namespace Global.clsSYSTM

    ' システムマスタクラス
    Public Class mclsSYSTM
    End Class

End Namespace
