Namespace Global.clsZIPMF

    ' 郵便番号マスタクラス
    Public Class mclsZIPMF
        ''' <summary>
        ''' mintCD is the only key, and unlike the customer and name lookups, ZIPMF is not filtered
        ''' by company.
        ''' </summary>
        Public mintCD As Integer
        Public mstrZIPMF_Name As String

        '郵便名称取得（該当なしはFalse）
        Public Function fncZIPMF_Check() As Boolean
            Dim cmd As New OracleClient.OracleCommand("SELECT NM FROM ZIPMF WHERE CD = :CD", MT2173.mcnnMate)
            cmd.Parameters.AddWithValue("CD", mintCD)
            ' No match leaves Nothing here, which gives False.
            mstrZIPMF_Name = cmd.ExecuteScalar()
            Return mstrZIPMF_Name IsNot Nothing
        End Function
    End Class

End Namespace
