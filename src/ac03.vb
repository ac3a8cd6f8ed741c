Namespace Global.AC03

    ''' <summary>
    ''' The debit / credit note's own reads and writes. SaveHeader, SaveDetail and UpdateDetail
    ''' return SQL that the entry form runs later in one transaction; everything else runs now.
    ''' </summary>
    Public Module ac03

        ''' <summary>
        ''' The column order here must match the values array in SaveHeader one for one.
        ''' EntTimestamp is appended after these columns and filled by GETDATE().
        ''' </summary>
        Private Const HeaderColumns As String = "InvoiceNo, PostPer, FPNo, InvoiceDate, APARFLAG, CustomerCode, CustomerName, SupplierrCode, SupplierrName, CustomerSection, " &
            "Address1, Address2, Address3, Address4, City, Province, PostalCode, Contact, INVDNCNFlag, PurchaseReturnNo, SalesReturnNo, AdjustmentNo, CurrencyCode, DueDate, " &
            "BankAcct, BankName, BankAddress, InvoiceAmount, Discount, VAT, TotalAmount, Status, EntUserID"

        ''' <summary>A value as a quoted SQL literal.</summary>
        Private Function Quote(ByVal value As Object) As String
            ' Doubles each single quote and wraps the text in quotes, so O'Neil becomes 'O''Neil',
            ' and Nothing gives ''. SaveHeader, SaveDetail and UpdateDetail build their statements
            ' with it because executeMultiQuery runs that text later and sends no parameters.
            Return "'" & Convert.ToString(value).Replace("'", "''") & "'"
        End Function

        ''' <summary>A dd/MM/yyyy date in the database's date form.</summary>
        Private Function DbDate(ByVal text As String) As String
            ' Example: "05/03/2024" becomes "2024-03-05 00:00:00.000". ParseExact throws on text
            ' that is not a full dd/MM/yyyy date.
            Return Date.ParseExact(text, "dd/MM/yyyy", Globalization.DateTimeFormatInfo.InvariantInfo).ToString("yyyy-MM-dd HH:mm:ss.fff")
        End Function

        Private Function Param(ByVal name As String, ByVal value As Object) As SqlParameter
            Return New SqlParameter(name, If(value Is Nothing, "", value))
        End Function

        Private Function SearchDate(ByVal text As String, ByVal empty As Date, ByVal addDays As Integer) As Date
            Dim d As Date
            If Date.TryParseExact(text, "dd/MM/yyyy", Globalization.DateTimeFormatInfo.InvariantInfo, Globalization.DateTimeStyles.None, d) Then Return d.AddDays(addDays)
            Return empty
        End Function

        ''' <summary>
        ''' Gives "ID-UserName", or just the ID when no SYS_User row has it.
        ''' </summary>
        Public Function getUsername(ByVal userID As String) As String
            Dim dt As DataTable = DAL.GetDataTable("SELECT UserName FROM SYS_User WHERE UserID = @UserID", Param("@UserID", userID))
            Return userID & If(dt.Rows.Count > 0, "-" & dt.Rows(0)("UserName").ToString, "")
        End Function

        ''' <summary>
        ''' Notes matching every filter given; an empty filter matches all. Only admins see
        ''' inactive notes.
        ''' </summary>
        Public Function GetSearchData(ByVal postPer As String, ByVal invoiceNo As String, ByVal dateFrom As String, ByVal dateTo As String,
                                      ByVal customer As String, ByVal supplier As String, ByVal currency As String) As DataTable
            ' InvoiceNo is matched as a contains search ("%" + text + "%"), so an empty box
            ' matches every number. An admin status of Y drops the Status = 'Y' filter. The inner
            ' join leaves out notes whose currency has no MST_Currency row.
            Return DAL.GetDataTable("SELECT h.PostPer, h.InvoiceNo, h.InvoiceDate, h.CustomerCode, h.CustomerName, h.SupplierrCode, h.SupplierrName, " &
                "h.CurrencyCode, c.CurrencyName, h.InvoiceAmount, h.Discount, h.VAT, h.TotalAmount, h.Status " &
                "FROM ACT_DNCN_Header h INNER JOIN MST_Currency c ON c.CurrencyCode = h.CurrencyCode " &
                "WHERE (@PostPer = '' OR h.PostPer = @PostPer) AND h.InvoiceNo LIKE @InvoiceNo AND h.InvoiceDate >= @DateFrom AND h.InvoiceDate < @DateTo " &
                "AND (@Customer = '' OR h.CustomerCode = @Customer) AND (@Supplier = '' OR h.SupplierrCode = @Supplier) " &
                "AND (@Currency = '' OR h.CurrencyCode = @Currency) AND (@Admin = 'Y' OR h.Status = 'Y') ORDER BY h.InvoiceNo",
                Param("@PostPer", postPer), Param("@InvoiceNo", "%" & invoiceNo.Trim & "%"),
                Param("@DateFrom", SearchDate(dateFrom, New Date(1900, 1, 1), 0)), Param("@DateTo", SearchDate(dateTo, New Date(9999, 12, 31), 1)),
                Param("@Customer", customer), Param("@Supplier", supplier), Param("@Currency", currency), Param("@Admin", strAdminStatus))
        End Function

        ''' <summary>
        ''' Returns every header column; the callers pick the ones they need.
        ''' </summary>
        Public Function GetHeader(ByVal invoiceNo As String) As DataTable
            Return DAL.GetDataTable("SELECT * FROM ACT_DNCN_Header WHERE InvoiceNo = @InvoiceNo", Param("@InvoiceNo", invoiceNo))
        End Function

        ''' <summary>
        ''' Returns only active lines (Status = 'Y') in sequence order, so lines marked N by a
        ''' delete or a removal no longer come back. Print reuses it for its Detail table.
        ''' </summary>
        Public Function GetDetail(ByVal invoiceNo As String) As DataTable
            Return DAL.GetDataTable("SELECT InvSeqNo, InvDesc, InvAmount, NextProcess FROM ACT_DNCN_Detail WHERE InvoiceNo = @InvoiceNo AND Status = 'Y' ORDER BY InvSeqNo",
                                    Param("@InvoiceNo", invoiceNo))
        End Function

        ''' <summary>
        ''' Reads the Timestamp column, which delete and edit compare with the timeStamp global
        ''' before they write.
        ''' </summary>
        Public Function GetTimeStamp(ByVal invoiceNo As String) As DataTable
            Return DAL.GetDataTable("SELECT Timestamp FROM ACT_DNCN_Header WHERE InvoiceNo = @InvoiceNo", Param("@InvoiceNo", invoiceNo))
        End Function

        ''' <summary>
        ''' Returns the address and tax-flag fields of one supplier, or an empty table when the code
        ''' is unknown.
        ''' </summary>
        Public Function FindSupplier(ByVal supplierCode As String) As DataTable
            Return DAL.GetDataTable("SELECT Address1, Address2, Address3, Address4, City, Province, PostalCode, Contact, IncludeTaxFlag FROM MST_Supplier WHERE SupplierCode = @Code",
                                    Param("@Code", supplierCode))
        End Function

        ''' <summary>
        ''' Works like FindSupplier, with CustomerSection as well.
        ''' </summary>
        Public Function FindCustomer(ByVal customerCode As String) As DataTable
            Return DAL.GetDataTable("SELECT Address1, Address2, Address3, Address4, City, Province, PostalCode, Contact, CustomerSection, IncludeTaxFlag FROM MST_Customer WHERE CustomerCode = @Code",
                                    Param("@Code", customerCode))
        End Function

        ''' <summary>
        ''' Returns the bank's name and address for the account picked in the entry form.
        ''' </summary>
        Public Function FindBank(ByVal bankAcct As String) As DataTable
            Return DAL.GetDataTable("SELECT BankName, BankAddress FROM MST_BankAccount WHERE BankAcct = @BankAcct", Param("@BankAcct", bankAcct))
        End Function

        ''' <summary>
        ''' Returns the adjustment's amount, which the entry form puts into its amount box.
        ''' </summary>
        Public Function FindAmountAdjustment(ByVal adjustmentNo As String) As DataTable
            Return DAL.GetDataTable("SELECT AmountAdj FROM ACT_Adjustment WHERE AdjustmentNo = @AdjustmentNo", Param("@AdjustmentNo", adjustmentNo))
        End Function

        ''' <summary>
        ''' The insert of a new note under the next number of its year and month (DCN + yy + MM + 3
        ''' digits), ending by selecting that number as DCNNumber.
        ''' </summary>
        Public Function SaveHeader(ByVal year As String, ByVal month As String, ByVal postPer As String, ByVal fpNumber As String, ByVal fpNo1 As String, ByVal fpNo2 As String,
                                   ByVal invoiceDate As String, ByVal apArFlag As String, ByVal customerCode As String, ByVal customerName As String,
                                   ByVal supplierCode As String, ByVal supplierName As String, ByVal customerSection As String,
                                   ByVal address1 As String, ByVal address2 As String, ByVal address3 As String, ByVal address4 As String,
                                   ByVal city As String, ByVal province As String, ByVal postalCode As String, ByVal contact As String,
                                   ByVal creditDebitFlag As String, ByVal purchaseReturnNo As String, ByVal salesReturnNo As String, ByVal adjustmentNo As String,
                                   ByVal currencyCode As String, ByVal dueDate As String, ByVal bankAcct As String, ByVal bankName As String, ByVal bankAddress As String,
                                   ByVal invoiceAmount As String, ByVal discount As String, ByVal vat As String, ByVal totalAmount As String,
                                   ByVal status As String, ByVal userID As String) As String
            ' Builds a seven-character prefix from "DCN", the two-digit year and the month padded
            ' to two digits. For example, year "24" and month "5" give "DCN2405".
            Dim prefix As String = "DCN" & year & month.PadLeft(2, "0"c)
            ' Finds the highest existing number under the prefix. MAX returns one row even when
            ' none match, with LastNo null.
            Dim last As DataTable = DAL.GetDataTable("SELECT MAX(InvoiceNo) AS LastNo FROM ACT_DNCN_Header WHERE InvoiceNo LIKE @Prefix", Param("@Prefix", prefix & "%"))
            ' Takes the three digits after the seven-character prefix and adds one: "DCN2405017"
            ' gives 18. When the month has no earlier note, the result is 1.
            Dim nextNo As Integer = If(IsDBNull(last.Rows(0)("LastNo")), 1, CInt(last.Rows(0)("LastNo").ToString.Substring(7, 3)) + 1)
            ' 18 becomes "018", so the number reads DCN2405018. The "000" format gives at least
            ' three digits.
            Dim invoiceNo As String = prefix & nextNo.ToString("000")
            ' Both dates go through DbDate here, so an unparsable invoice or due date throws
            ' before any SQL is returned. The order follows HeaderColumns.
            Dim values() As Object = {invoiceNo, postPer, fpNumber, DbDate(invoiceDate), apArFlag, customerCode, customerName, supplierCode, supplierName, customerSection,
                address1, address2, address3, address4, city, province, postalCode, contact, creditDebitFlag, purchaseReturnNo, salesReturnNo, adjustmentNo, currencyCode, DbDate(dueDate),
                bankAcct, bankName, bankAddress, invoiceAmount, discount, vat, totalAmount, status, userID}
            ' The trailing SELECT returns the new number as DCNNumber. SaveData reads it from its
            ' trial run of this text.
            Return "INSERT INTO ACT_DNCN_Header (" & HeaderColumns & ", EntTimestamp) VALUES (" & String.Join(", ", values.Select(AddressOf Quote)) & ", GETDATE()); " &
                "SELECT InvoiceNo AS DCNNumber FROM ACT_DNCN_Header WHERE InvoiceNo = " & Quote(invoiceNo)
        End Function

        ''' <summary>
        ''' Every value, including seqNo and amount, goes in quoted. The caller strips thousands
        ''' separators from the amount first.
        ''' </summary>
        Public Function SaveDetail(ByVal invoiceNo As String, ByVal seqNo As Object, ByVal description As Object, ByVal amount As String, ByVal status As String, ByVal userID As String) As String
            Return "INSERT INTO ACT_DNCN_Detail (InvoiceNo, InvSeqNo, InvDesc, InvAmount, Status, EntUserID, EntTimestamp) VALUES (" &
                String.Join(", ", {invoiceNo, seqNo, description, amount, status, userID}.Select(AddressOf Quote)) & ", GETDATE())"
        End Function

        ''' <summary>
        ''' Rewrites the description, amount and status of one line, found by note and sequence
        ''' number. A status of N is how a removed line is taken out.
        ''' </summary>
        Public Function UpdateDetail(ByVal invoiceNo As String, ByVal seqNo As Object, ByVal description As Object, ByVal amount As String, ByVal status As String, ByVal userID As String) As String
            Return "UPDATE ACT_DNCN_Detail SET InvDesc = " & Quote(description) & ", InvAmount = " & Quote(amount) & ", Status = " & Quote(status) &
                ", ModUserID = " & Quote(userID) & ", ModTimestamp = GETDATE() WHERE InvoiceNo = " & Quote(invoiceNo) & " AND InvSeqNo = " & Quote(seqNo)
        End Function

        ''' <summary>
        ''' Runs at once instead of returning SQL. The amounts go through CDec, so they must be
        ''' numbers without separators or the call throws. Returns True when at least one row
        ''' changed. Only the bank and amount fields change; the rest of the header stays as saved.
        ''' </summary>
        Public Function UpdateHeader(ByVal invoiceNo As String, ByVal bankAcct As String, ByVal bankName As String, ByVal bankAddress As String,
                                     ByVal invoiceAmount As String, ByVal discount As String, ByVal vat As String, ByVal totalAmount As String,
                                     ByVal status As String, ByVal userID As String) As Boolean
            Return DAL.runExecuteQuery("UPDATE ACT_DNCN_Header SET BankAcct = @BankAcct, BankName = @BankName, BankAddress = @BankAddress, InvoiceAmount = @InvoiceAmount, " &
                "Discount = @Discount, VAT = @VAT, TotalAmount = @TotalAmount, Status = @Status, ModUserID = @UserID, ModTimestamp = GETDATE() WHERE InvoiceNo = @InvoiceNo",
                Param("@BankAcct", bankAcct), Param("@BankName", bankName), Param("@BankAddress", bankAddress), Param("@InvoiceAmount", CDec(invoiceAmount)),
                Param("@Discount", CDec(discount)), Param("@VAT", CDec(vat)), Param("@TotalAmount", CDec(totalAmount)), Param("@Status", status),
                Param("@UserID", userID), Param("@InvoiceNo", invoiceNo)) > 0
        End Function

        ''' <summary>Marks the note inactive; nothing is removed.</summary>
        Public Function deleteheader(ByVal invoiceNo As String, ByVal userID As String) As Boolean
            ' Returns True when a header row was updated.
            Return DAL.runExecuteQuery("UPDATE ACT_DNCN_Header SET Status = 'N', ModUserID = @UserID, ModTimestamp = GETDATE() WHERE InvoiceNo = @InvoiceNo",
                                       Param("@UserID", userID), Param("@InvoiceNo", invoiceNo)) > 0
        End Function

        Public Function deletedetail(ByVal invoiceNo As String, ByVal userID As String) As Boolean
            ' Marks every line of the note N in one statement.
            DAL.runExecuteQuery("UPDATE ACT_DNCN_Detail SET Status = 'N', ModUserID = @UserID, ModTimestamp = GETDATE() WHERE InvoiceNo = @InvoiceNo",
                                Param("@UserID", userID), Param("@InvoiceNo", invoiceNo))
            ' Returns True whatever the row count, so a note with no active lines can still be
            ' deleted.
            Return True
        End Function

        ''' <summary>The report's data: the note's header (with its currency name) and its lines.</summary>
        Public Function Print(ByVal invoiceNo As String, ByVal userID As String, ByVal dataSetName As String) As DataSet
            ' The data set takes the name the caller passes in.
            Dim ds As New DataSet(dataSetName)
            ' PrintedBy is the passed user ID echoed back as a column. Because of the inner join,
            ' a note whose currency has no row gives an empty Header table.
            Dim header As DataTable = DAL.GetDataTable("SELECT h.InvoiceNo, h.InvoiceDate, h.DueDate, h.APARFLAG, h.CustomerCode, h.CustomerName, h.SupplierrCode, h.SupplierrName, " &
                "h.Address1, h.Address2, h.Address3, h.Address4, h.City, h.Province, h.PostalCode, h.Contact, h.FPNo, h.CurrencyCode, c.CurrencyName, " &
                "h.BankAcct, h.BankName, h.BankAddress, h.InvoiceAmount, h.Discount, h.VAT, h.TotalAmount, @UserID AS PrintedBy " &
                "FROM ACT_DNCN_Header h INNER JOIN MST_Currency c ON c.CurrencyCode = h.CurrencyCode WHERE h.InvoiceNo = @InvoiceNo",
                Param("@UserID", userID), Param("@InvoiceNo", invoiceNo))
            ' The tables are named Header and Detail inside the set.
            header.TableName = "Header"
            Dim detail As DataTable = GetDetail(invoiceNo)
            detail.TableName = "Detail"
            ds.Tables.Add(header)
            ds.Tables.Add(detail)
            Return ds
        End Function

    End Module

End Namespace
