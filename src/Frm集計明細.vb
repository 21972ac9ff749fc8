Namespace Global.Frm集計明細

    ' 集計明細画面
    Public Class mFrm集計明細
        Inherits Form

        ''' <summary>
        ''' Each of the four structures in this class holds one Integer field, mint種類, which is zero
        ''' until it is set.
        ''' </summary>
        Public Structure 基本項目
            Public mint種類 As Integer
        End Structure

        Public Structure 明細項目
            Public mint種類 As Integer
        End Structure

        Public Structure 取得項目
            Public mint種類 As Integer
        End Structure

        Public Structure ソート項目
            Public mint種類 As Integer
        End Structure
    End Class

End Namespace
