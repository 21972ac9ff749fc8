Namespace Global.clsSNAME

    ' 名称マスタクラス
    Public Class mclsSNAME
        ''' <summary>
        ''' Set all three key fields, mintKaisya, mintMain and mlngSub, first. A name is found only
        ''' when the company, main and sub codes all match.
        ''' </summary>
        Public mintKaisya As Integer
        Public mintMain As Integer
        Public mlngSub As Long
        Public mstrSname_Name As String

        '名称取得（該当なしはFalse）
        Public Function fncSname_Check() As Boolean
            Dim cmd As New OracleClient.OracleCommand("SELECT NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = :MAIN AND SUB = :SUB", MT2173.mcnnMate)
            cmd.Parameters.AddWithValue("KAISYA", mintKaisya)
            cmd.Parameters.AddWithValue("MAIN", mintMain)
            cmd.Parameters.AddWithValue("SUB", mlngSub)
            ' When there is no match this stays Nothing, and the function returns False.
            mstrSname_Name = cmd.ExecuteScalar()
            Return mstrSname_Name IsNot Nothing
        End Function
    End Class

End Namespace
