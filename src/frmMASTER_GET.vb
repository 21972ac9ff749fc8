Namespace Global.frmMASTER_GET

    ' マスタ検索画面
    Public Class mfrmMASTER_GET
        Inherits Form
    End Class

End Namespace
