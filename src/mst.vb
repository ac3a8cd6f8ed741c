Namespace BLL

    ''' <summary>
    ''' The master lists the forms bind to, and the user log.
    ''' </summary>
    Public Module mst

        ''' <summary>A list of DisplayValue / DisplayText pairs that are the same text.</summary>
        Private Function DisplayList(ByVal values As IEnumerable(Of String)) As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("DisplayValue")
            dt.Columns.Add("DisplayText")
            For Each value As String In values
                dt.Rows.Add(value, value)
            Next
            Return dt
        End Function

        ''' <summary>Shows the name column as "CODE - Name".</summary>
        Private Function WithCode(ByVal dt As DataTable) As DataTable
            For Each row As DataRow In dt.Rows
                row(1) = row(0).ToString & " - " & row(1).ToString
            Next
            Return dt
        End Function

        Public Function GetMstPeriod(ByVal programID As String) As DataTable
            Return DAL.GetDataTable("SELECT PostPer AS DisplayValue, PostPer AS DisplayText FROM MST_PostingPeriod WHERE ProgramID = @ProgramID AND Status = 'Y' ORDER BY PostPer",
                                    New SqlParameter("@ProgramID", programID))
        End Function

        Public Function GetMstCustomer() As DataTable
            Return WithCode(DAL.GetDataTable("SELECT CustomerCode, CustomerName FROM MST_Customer WHERE Status = 'Y' ORDER BY CustomerCode"))
        End Function

        Public Function GetMstSupplier() As DataTable
            Return WithCode(DAL.GetDataTable("SELECT SupplierCode, SupplierName FROM MST_Supplier WHERE Status = 'Y' ORDER BY SupplierCode"))
        End Function

        Public Function GetMstCurrency() As DataTable
            Return DAL.GetDataTable("SELECT CurrencyCode, CurrencyName FROM MST_Currency WHERE Status = 'Y' ORDER BY CurrencyCode")
        End Function

        Public Function GetMstBankAcc() As DataTable
            Return DAL.GetDataTable("SELECT BankAcct, BankName FROM MST_BankAccount WHERE Status = 'Y' ORDER BY BankAcct")
        End Function

        ''' <summary>Two-digit years, five back and one ahead.</summary>
        Public Function GetMstYear() As DataTable
            Return DisplayList(Enumerable.Range(Date.Now.Year - 5, 7).Select(Function(y) (y Mod 100).ToString("00")))
        End Function

        ''' <summary>Months 1 to 12, without a leading zero.</summary>
        Public Function GetMstMonth() As DataTable
            Return DisplayList(Enumerable.Range(1, 12).Select(Function(m) m.ToString))
        End Function

        Public Function checkExistSysLogUSerDetail(ByVal userID As String, ByVal programID As String) As Boolean
            Return DAL.GetDataTable("SELECT UserID FROM SYS_LogUser_Detail WHERE UserID = @UserID AND ProgramID = @ProgramID",
                                    New SqlParameter("@UserID", userID), New SqlParameter("@ProgramID", programID)).Rows.Count > 0
        End Function

        Public Sub insertLogUserDetail(ByVal userID As String, ByVal programID As String)
            DAL.runExecuteQuery("INSERT INTO SYS_LogUser_Detail (UserID, ProgramID, EntryTimestamp) VALUES (@UserID, @ProgramID, GETDATE())",
                                New SqlParameter("@UserID", userID), New SqlParameter("@ProgramID", programID))
        End Sub

        ''' <summary>A new entry into the program: a new entry time, the exit time cleared.</summary>
        Public Sub updateLogUserDetail(ByVal userID As String, ByVal programID As String)
            DAL.runExecuteQuery("UPDATE SYS_LogUser_Detail SET EntryTimestamp = GETDATE(), ExitTimestamp = NULL WHERE UserID = @UserID AND ProgramID = @ProgramID",
                                New SqlParameter("@UserID", userID), New SqlParameter("@ProgramID", programID))
        End Sub

    End Module

End Namespace
