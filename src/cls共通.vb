Namespace Global.cls共通

    ' パスワード入力画面
    Public Class mFrmPassWord
        Inherits Form
    End Class

    ' 日付管理クラス
    Public Class mCls日付管理
    End Class

End Namespace
