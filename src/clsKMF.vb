Namespace Global.clsKMF

    ' 得意先マスタクラス
    Public Class mclsKMF
        ''' <summary>
        ''' Set mintKaisya and mlngCd before calling fncKmf_Check. They fill the :KAISYA and :CD
        ''' placeholders, which are matched by name once the colon is added.
        ''' </summary>
        Public mintKaisya As Integer
        Public mlngCd As Long
        Public mstrKmf_Name As String

        '得意先名称取得（該当なしはFalse）
        Public Function fncKmf_Check() As Boolean
            Dim cmd As New OracleClient.OracleCommand("SELECT NM FROM KMF WHERE KAISYA = :KAISYA AND CD = :CD", MT2173.mcnnMate)
            cmd.Parameters.AddWithValue("KAISYA", mintKaisya)
            cmd.Parameters.AddWithValue("CD", mlngCd)
            ' ExecuteScalar gives Nothing when no row matches, so the check returns False.
            mstrKmf_Name = cmd.ExecuteScalar()
            Return mstrKmf_Name IsNot Nothing
        End Function
    End Class

End Namespace
