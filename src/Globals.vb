Imports System.Configuration
Imports System.Reflection

''' <summary>
''' The program's shared state, its start and the helpers every form calls.
''' </summary>
Public Module Globals

    Public ConnectionString As String
    Public transaction As SqlTransaction
    Public stateEntry As String
    Public stateList As String
    Public Const stateNew As String = "new"
    Public Const stateEdit As String = "edit"
    Public Const stateSearch As String = "search"
    Public DNCNUmber As String
    Public strUserLogin As String
    Public strAdminStatus As String
    Public timeStamp As String
    Public AlreadyReceipt As Boolean
    Public DefaultCurrency As String
    Public validateForm As Boolean

    ''' <summary>
    ''' The suite's launcher passes the signed-in user ID as the first argument.
    ''' </summary>
    Public Sub Main(ByVal args() As String)
        ConnectionString = ConfigurationManager.ConnectionStrings("AC03DNCN").ConnectionString
        strUserLogin = args(0)
        Dim dt As DataTable = DAL.GetDataTable("SELECT AdminStatus FROM SYS_User WHERE UserID = @UserID", New SqlParameter("@UserID", strUserLogin))
        If dt.Rows.Count > 0 Then strAdminStatus = dt.Rows(0)("AdminStatus").ToString
        Application.EnableVisualStyles()
        Application.Run(frmSearch)
    End Sub

    Public Sub ShowMessageBox(ByVal code As String, ByVal p1 As String, ByVal p2 As String)
        MessageBox.Show(SysMsg.fGetSysMessage(p1, p2, code), SysMsg.fGetmessageType(code))
    End Sub

    Public Function validateMandatory(ByVal ctl As Control, ByVal caption As String) As Boolean
        ' An empty date box still shows its "/" literals.
        Dim value As String = ctl.Text
        If TypeOf ctl Is MaskedTextBox Then value = value.Replace("/", "")
        If value.Trim = "" Then
            ShowMessageBox("MANDATORY", caption, "")
            ctl.Select()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' An empty combo passes; typed text must be one of the list's entries, shown or by its code (the
    ''' boxes are only as long as the codes), and selects it.
    ''' </summary>
    Public Function validateComboBox(ByVal combo As ComboBox, ByVal caption As String, Optional ByVal master As String = "") As Boolean
        If combo.Text.Trim = "" Then Return True
        Dim index As Integer = combo.FindStringExact(combo.Text)
        For i As Integer = 0 To combo.Items.Count - 1
            If index < 0 AndAlso combo.ValueMember <> "" AndAlso String.Equals(CStr(combo.Items(i)(combo.ValueMember)), combo.Text.Trim, StringComparison.OrdinalIgnoreCase) Then index = i
        Next
        If index < 0 Then
            ShowMessageBox("NOTEXIST", caption, "")
            combo.Select()
            Return False
        End If
        combo.SelectedIndex = index
        ' Under Mono the key press that follows Enter clears the selection: select it again after it.
        If combo.IsHandleCreated Then combo.BeginInvoke(New MethodInvoker(Sub() If combo.SelectedIndex <> index Then combo.SelectedIndex = index))
        Return True
    End Function

    ''' <summary>
    ''' An empty date box passes; otherwise it must hold a real dd/MM/yyyy date.
    ''' </summary>
    Public Function validateDateFormat(ByVal box As MaskedTextBox, ByVal caption As String) As Boolean
        If box.Text.Replace("/", "").Trim = "" Then Return True
        Dim d As Date
        If Date.TryParseExact(box.Text, "dd/MM/yyyy", Globalization.DateTimeFormatInfo.InvariantInfo, Globalization.DateTimeStyles.None, d) Then Return True
        ShowMessageBox("COMMONMSG", caption, "is not a valid date (dd/MM/yyyy).")
        box.Select()
        Return False
    End Function

    Private Sub SetButton(ByVal frm As Form, ByVal name As String, ByVal enabled As Boolean)
        For Each ctl As Control In frm.Controls.Find("btn" & name, True).Concat(frm.Controls.Find("lbl" & name, True))
            If TypeOf ctl Is Button Then ctl.Enabled = enabled Else ctl.ForeColor = If(enabled, Color.Black, Color.Gray)
        Next
    End Sub

    ''' <summary>
    ''' New and edit leave only Save and Cancel; a note on view offers Edit, Delete and Preview while
    ''' one is loaded; a deleted note can only be previewed.
    ''' </summary>
    Public Sub btnState(ByVal frm As Form, ByVal state As String)
        Dim editing As Boolean = state = stateNew Or state = stateEdit
        Dim loaded As Boolean = DNCNUmber <> ""
        SetButton(frm, "New", Not editing)
        SetButton(frm, "Save", editing)
        SetButton(frm, "Cancel", editing)
        SetButton(frm, "Edit", state = stateSearch And loaded)
        SetButton(frm, "Delete", state = stateSearch And loaded)
        SetButton(frm, "Preview", Not editing And loaded)
    End Sub

    Private ReadOnly headerFields() As String = {"CbPostPeriod", "RdAP", "RdAR", "RdInvoice", "RdDebitNote", "RdCreditNote", "TxtFPNo1", "TxtFPNo2",
        "TxtInvoiceDate", "DateTimePicker1", "CbCurrency", "TxtDueDate", "DateTimePicker2"}
    Private ReadOnly editFields() As String = {"CbBankAccount", "txtDiscount", "TxtDescription", "TxtAmount", "btnAdd", "btnUpdate", "btnRemove", "GridEntry"}
    Private ReadOnly switchedFields() As String = {"CbSupplier", "CbCustomer", "TxtPOReturn", "TxtSlsNoReturn", "TxtAdjNo"}

    ''' <summary>
    ''' New opens the header and the lines; edit only what UpdateData saves (bank account, discount,
    ''' lines); a note on view or deleted is read-only. The party and return boxes are opened by the
    ''' AP/AR and note-type buttons.
    ''' </summary>
    Public Sub fieldState(ByVal frm As Form, ByVal state As String)
        For Each name As String In headerFields.Concat(editFields).Concat(switchedFields)
            For Each ctl As Control In frm.Controls.Find(name, True)
                ctl.Enabled = (state = stateNew And Not switchedFields.Contains(name)) Or (state = stateEdit And editFields.Contains(name))
            Next
        Next
    End Sub

    Public Sub clearFields(ByVal parent As Control)
        For Each ctl As Control In parent.Controls
            If TypeOf ctl Is TextBoxBase Then
                ctl.Text = ""
            ElseIf TypeOf ctl Is ComboBox Then
                ' Twice: under Mono the first only moves a bound combo back to its first entry.
                CType(ctl, ComboBox).SelectedIndex = -1
                CType(ctl, ComboBox).SelectedIndex = -1
                ctl.Text = ""
            ElseIf TypeOf ctl Is RadioButton Then
                CType(ctl, RadioButton).Checked = False
            ElseIf TypeOf ctl Is DataGridView Then
                CType(ctl, DataGridView).Rows.Clear()
            Else
                clearFields(ctl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the wait cursor on the form until the current action returns to the message loop.
    ''' </summary>
    Public Sub btnFlag(ByVal frm As Form)
        frm.Cursor = Cursors.WaitCursor
        If frm.IsHandleCreated Then frm.BeginInvoke(New MethodInvoker(Sub() frm.Cursor = Cursors.Default))
    End Sub

    ''' <summary>
    ''' False while the program is frozen (its FreezeFlag in SYS_Program is Y).
    ''' </summary>
    Public Function fFreeze() As Boolean
        Dim dt As DataTable = DAL.GetDataTable("SELECT FreezeFlag FROM SYS_Program WHERE ProgramID = @ProgramID",
                                               New SqlParameter("@ProgramID", Assembly.GetExecutingAssembly.GetName.Name))
        Return Not (dt.Rows.Count > 0 AndAlso dt.Rows(0)("FreezeFlag").ToString = "Y")
    End Function

    ''' <summary>
    ''' The amount with thousands separators and the decimals of DefaultCurrency; text that is not a
    ''' number comes back as it is.
    ''' </summary>
    Public Function FormattingNoDecimalValue(ByVal value As Object, ByVal flag1 As Boolean, ByVal flag2 As Boolean) As String
        If Not IsNumeric(value) Then Return CStr(value)
        Dim dt As DataTable = DAL.GetDataTable("SELECT DecimalPlace FROM MST_Currency WHERE CurrencyCode = @CurrencyCode",
                                               New SqlParameter("@CurrencyCode", If(DefaultCurrency, "")))
        Dim decimals As Integer = If(dt.Rows.Count > 0, CInt(dt.Rows(0)("DecimalPlace")), 0)
        Return CDec(value).ToString("N" & decimals)
    End Function

    Public Function IsNumericOnly(ByVal ch As Char) As Boolean
        Return Char.IsDigit(ch)
    End Function

End Module

''' <summary>
''' The system messages, by code, from SYS_Message; {0} and {1} in a text take the two values.
''' </summary>
Public Class SysMsg

    Public Shared Function fGetSysMessage(ByVal p1 As String, ByVal p2 As String, ByVal code As String) As String
        Dim dt As DataTable = DAL.GetDataTable("SELECT MsgText FROM SYS_Message WHERE MsgCode = @MsgCode", New SqlParameter("@MsgCode", code))
        If dt.Rows.Count = 0 Then Return Nothing
        Return String.Format(dt.Rows(0)("MsgText").ToString, p1, p2).Trim
    End Function

    Public Shared Function fGetmessageType(ByVal code As String) As String
        Dim dt As DataTable = DAL.GetDataTable("SELECT MsgType FROM SYS_Message WHERE MsgCode = @MsgCode", New SqlParameter("@MsgCode", code))
        Return If(dt.Rows.Count > 0, dt.Rows(0)("MsgType").ToString, "")
    End Function

End Class
