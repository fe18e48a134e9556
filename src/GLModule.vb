Public Module GLModule

    ''' <summary>
    ''' The next voucher number of a branch and voucher type in a month: the yyMM prefix and a
    ''' 4-digit serial one past the highest stored with that prefix, so 26120001 follows none and
    ''' 26120002 follows 26120001.
    ''' </summary>
    Public Function ChckGLVno(ByVal brancode As String, ByVal vochtype As String, ByVal yyMM As String) As String
        Dim lastNo As Object
        Using cn As New Npgsql.NpgsqlConnection(dsnCompStr)
            Using cmd As New Npgsql.NpgsqlCommand("select max(vochno) from glmast where brancode=@brancode and vochtype=@vochtype and vochno like @prefix", cn)
                cmd.Parameters.AddWithValue("brancode", CDec(Val(brancode)))
                cmd.Parameters.AddWithValue("vochtype", vochtype)
                cmd.Parameters.AddWithValue("prefix", yyMM & "____")
                cn.Open()
                lastNo = cmd.ExecuteScalar()
            End Using
        End Using
        If IsDBNull(lastNo) Then Return yyMM & "0001"
        Return yyMM & Format(Val(Right(lastNo, 4)) + 1, "0000")
    End Function

End Module
