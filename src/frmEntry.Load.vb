' Sets up the invoice entry screen according to the stateEntry mode, and keeps a clock label
' ticking. In new mode it fills the lookup combos through ComboBoxBinding, blanks their
' selections, then defaults the year, month, totals and document type. When the invoice-date
' picker closes, it writes the date into the text box and, if a customer is chosen, derives the
' due date from that customer's day count.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    Private Sub frmEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        btnFlag(Me)

        ' Starts the clock; Timer1_Tick refreshes lblCurrentTime on each tick.
        Timer1.Start()
        lblUserName.Text = ac03.getUsername(strUserLogin)

        If stateEntry = stateNew Then

            btnState(Me, stateEntry)
            fieldState(Me, stateEntry)
            clearFields(Me)
            ComboBoxBinding()
            ' Blanks the selections left by data binding before the defaults below are applied.
            CbPostPeriod.SelectedValue = ""
            CbCustomer.SelectedValue = ""
            CbSupplier.SelectedValue = ""
            CbCurrency.SelectedValue = ""
            CbInvoYear.SelectedValue = ""
            CbInvoMonth.SelectedValue = ""
            CbBankAccount.SelectedValue = ""
            ' "{0:yy}" gives a two-digit year string, so 2025 becomes "25" and must match a
            ' DisplayValue in the year list.
            CbInvoYear.SelectedValue = String.Format("{0:yy}", DateTime.Now)
            ' Month.ToString is unpadded, so March yields "3", not "03".
            CbInvoMonth.SelectedValue = DateTime.Now.Month.ToString
            txtTotAmount.Text = "0"
            txtDiscount.Text = "0"
            txtVat.Text = "0"
            txtGrandTotal.Text = "0"
            RdInvoice.Checked = True
        Else

            btnState(Me, stateEntry)
            clearFields(Me)
            fieldState(Me, stateEntry)

        End If

        ' When fFreeze returns False, all three panels are disabled and the form becomes
        ' read-only.
        If Not fFreeze() Then

            pnlBtn.Enabled = False
            pnlHeader.Enabled = False
            pnlEntry.Enabled = False

        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        lblCurrentTime.Text = Date.Now.ToString("dd/MM/yyyy HH:mm:ss")

    End Sub
    Public Sub ComboBoxBinding()
        ' The period list is requested by the running assembly's name, and its members are set
        ' only when a source came back.
        CbPostPeriod.DataSource = mst.GetMstPeriod(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        If Not IsNothing(CbPostPeriod.DataSource) Then
            CbPostPeriod.DisplayMember = "DisplayText"
            CbPostPeriod.ValueMember = "DisplayValue"
        End If

        CbCustomer.DataSource = mst.GetMstCustomer
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"
        CbCustomer.SelectedValue = ""

        CbSupplier.DataSource = mst.GetMstSupplier
        CbSupplier.DisplayMember = "SupplierName"
        CbSupplier.ValueMember = "SupplierCode"
        CbSupplier.SelectedValue = ""

        CbCurrency.DataSource = mst.GetMstCurrency
        CbCurrency.DisplayMember = "CurrencyName"
        CbCurrency.ValueMember = "CurrencyCode"

        CbInvoYear.DataSource = mst.GetMstYear
        CbInvoYear.DisplayMember = "DisplayText"
        CbInvoYear.ValueMember = "DisplayValue"

        CbInvoMonth.DataSource = mst.GetMstMonth
        CbInvoMonth.DisplayMember = "DisplayText"
        CbInvoMonth.ValueMember = "DisplayValue"

        CbBankAccount.DataSource = mst.GetMstBankAcc
        CbBankAccount.DisplayMember = "BankName"
        CbBankAccount.ValueMember = "BankAcct"
    End Sub

    Private Sub DateTimePicker1_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker1.CloseUp
        ' Written in dd/MM/yyyy so the ParseExact call below can read it back.
        TxtInvoiceDate.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        DateTimePicker1.Select()

        'Calculate duedate
        If Not IsNothing(CbCustomer.SelectedValue) And Not TxtInvoiceDate.Text.Trim = "/  /" Then
            Dim invDate As DateTime = DateTime.ParseExact(TxtInvoiceDate.Text, "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
            Dim duedate As Date
            Dim duedates As Decimal = 0
            duedates = getDueDateByCustomerCd(CStr(CbCustomer.SelectedValue))
            ' Adds the customer's day count to the invoice date, e.g. 30 days from the 10th of a
            ' 31-day month gives the 9th of the next month.
            duedate = invDate.AddDays(Convert.ToDouble(duedates))
            TxtDueDate.Text = duedate.ToString("dd/MM/yyyy")

            ' Building the date from year, month and day drops the time part, so the due date
            ' itself stays selectable.
            DateTimePicker2.MinDate = New Date(duedate.Year, duedate.Month, duedate.Day)
        Else
            If Not TxtInvoiceDate.Text.Trim = "/  /" Then
                ' Without a customer, due dates cannot precede the invoice date.
                DateTimePicker2.MinDate = New Date(DateTimePicker1.Value.Year, DateTimePicker1.Value.Month, DateTimePicker1.Value.Day)
            End If

        End If


    End Sub
End Class
