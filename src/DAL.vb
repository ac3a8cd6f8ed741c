''' <summary>
''' Data access against ConnectionString. Parameters, where given, are sent with the SQL.
''' </summary>
Public Module DAL

    ''' <summary>
    ''' True when the last save's executeMultiQuery ran every statement and committed; False when
    ''' the save stopped before it.
    ''' </summary>
    Public transacResult As Boolean

    Public Function GetDataTable(ByVal sql As String, ByVal ParamArray parameters() As SqlParameter) As DataTable
        Dim dt As New DataTable
        Using con As New SqlConnection(ConnectionString), cmd As New SqlCommand(sql, con)
            cmd.Parameters.AddRange(parameters)
            Using da As New SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>Runs one statement and returns the number of rows it touched.</summary>
    Public Function runExecuteQuery(ByVal sql As String, ByVal ParamArray parameters() As SqlParameter) As Integer
        Using con As New SqlConnection(ConnectionString), cmd As New SqlCommand(sql, con)
            cmd.Parameters.AddRange(parameters)
            con.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' Runs the statements in one transaction, skipping empty ones; any failure rolls all back and
    ''' is shown.
    ''' </summary>
    Public Sub executeMultiQuery(ByVal queries As List(Of String))
        transacResult = False
        Using con As New SqlConnection(ConnectionString)
            con.Open()
            Dim tran As SqlTransaction = con.BeginTransaction()
            Try
                For Each sql As String In queries
                    If sql = "" Then Continue For
                    Using cmd As New SqlCommand(sql, con, tran)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                tran.Commit()
                transacResult = True
            Catch ex As Exception
                tran.Rollback()
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

End Module
