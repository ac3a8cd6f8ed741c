Imports System.Collections.Concurrent
Imports System.Configuration
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs test steps on one UI thread, where the program's default form instances live, and answers
''' every message box with its first button (OK or Yes), keeping its text.
''' </summary>
Public Module Ui

    Private ReadOnly steps As New BlockingCollection(Of Action)
    Private started As Boolean
    Private ReadOnly shown As New List(Of String)
    Private ReadOnly flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance


    Public ReadOnly Property Search As frmSearch
        Get
            Return Global.AC103DNCN.My.MyProject.Forms.frmSearch
        End Get
    End Property

    Public ReadOnly Property Entry As frmEntry
        Get
            Return Global.AC103DNCN.My.MyProject.Forms.frmEntry
        End Get
    End Property

    ''' <summary>
    ''' Runs the step on the UI thread with every form of an earlier step closed and the given user
    ''' signed in; returns the texts of the message boxes it showed.
    ''' </summary>
    Public Function Run(ByVal user As String, ByVal stepToRun As Action) As List(Of String)
        If Not started Then
            started = True
            Dim t As New Thread(Sub()
                                    For Each a As Action In steps.GetConsumingEnumerable()
                                        a()
                                    Next
                                End Sub) With {.IsBackground = True}
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
        End If
        Dim failure As Exception = Nothing
        Dim finished As New ManualResetEventSlim
        steps.Add(Sub()
                      Dim timer As New Windows.Forms.Timer With {.Interval = 100}
                      AddHandler timer.Tick, AddressOf AnswerMessageBoxes
                      Try
                          For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                              f.Dispose()
                          Next
                          shown.Clear()
                          ConnectionString = ConfigurationManager.ConnectionStrings("AC03DNCN").ConnectionString
                          strUserLogin = user
                          strAdminStatus = If(user = "ADMIN", "Y", "N")
                          DNCNUmber = Nothing
                          timer.Start()
                          stepToRun()
                          Application.DoEvents()
                      Catch ex As Exception
                          failure = ex
                      Finally
                          timer.Dispose()
                          finished.Set()
                      End Try
                  End Sub)
        finished.Wait()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
        Return New List(Of String)(shown)
    End Function

    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                shown.Add(CStr(f.GetType().GetField("msgbox_text", flags).GetValue(f)))
                CType(f.GetType().GetField("buttons", flags).GetValue(f), Button())(0).PerformClick()
            End If
        Next
    End Sub

    ''' <summary>Raises a control's event through its protected On... method, as the user would.</summary>
    Public Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, flags).Invoke(target, {e})
        Application.DoEvents()
    End Sub

    Public Sub Enter(ByVal target As Control)
        Raise(target, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    Public Sub Click(ByVal button As Button)
        Assert.True(button.Enabled, button.Name & " is disabled")
        button.Select()
        button.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Picks a combo entry by its value, as a pick from the list commits it.</summary>
    Public Sub Pick(ByVal combo As ComboBox, ByVal value As String)
        combo.SelectedValue = value
        Raise(combo, "OnSelectionChangeCommitted", EventArgs.Empty)
    End Sub

    Public Function Query(ByVal sql As String) As DataTable
        Return DAL.GetDataTable(sql)
    End Function

End Module

Public Module Notes

    ''' <summary>Finds the note in the search window and opens it from the grid with a double click.</summary>
    Public Sub Open(ByVal invoiceNo As String)
        Search.Show()
        Search.TxtInvoiceNo.Text = invoiceNo
        Click(Search.btnSearch)
        Search.GridSearch.CurrentCell = Search.GridSearch.Rows(0).Cells("InvoiceNo")
        Raise(Search.GridSearch, "OnDoubleClick", EventArgs.Empty)
    End Sub

End Module

Public Module Filling

    ''' <summary>
    ''' Fills a new note's header for the party: an AP debit note in USD for a supplier (S...), an AR credit
    ''' note in IDR for a customer (C...), each with that party's return.
    ''' </summary>
    Public Sub FillHeader(ByVal party As String)
        Dim ap As Boolean = party.StartsWith("S")
        Entry.CbPostPeriod.SelectedValue = "202612"
        If ap Then Entry.RdAP.Checked = True Else Entry.RdAR.Checked = True
        Pick(If(ap, Entry.CbSupplier, Entry.CbCustomer), party)
        If ap Then Entry.RdDebitNote.Checked = True Else Entry.RdCreditNote.Checked = True
        Dim returnNo As TextBox = If(ap, Entry.TxtPOReturn, Entry.TxtSlsNoReturn)
        returnNo.Text = If(ap, "PR-", "SR-") & party.Substring(1)
        Enter(returnNo)
        Entry.TxtFPNo2.Text = "0200"
        Pick(Entry.CbCurrency, If(ap, "USD", "IDR"))
        Entry.TxtInvoiceDate.Text = "15/12/2026"
        Raise(Entry.TxtInvoiceDate, "OnValidated", EventArgs.Empty)
        If ap Then Entry.TxtDueDate.Text = "15/01/2027"
        Pick(Entry.CbBankAccount, "BCA-001")
    End Sub

    ''' <summary>Types a line's description and amount (Enter formats it) and adds it.</summary>
    Public Sub AddLine(ByVal description As String, ByVal amount As String)
        Entry.TxtDescription.Select()
        Entry.TxtDescription.Text = description
        Entry.TxtAmount.Select()
        Entry.TxtAmount.Text = amount
        Enter(Entry.TxtAmount)
        Click(Entry.btnAdd)
    End Sub

End Module
