''' <summary>
''' Exercises whole windows: report preview, report load failure, closing rules and the freeze flag.
''' Each test opens the forms through Ui.Run and checks the controls, the database and the messages
''' shown. The tests that change a report file or a database flag restore it in a Finally block, so
''' later tests see the usual setup.
''' </summary>
Public Class WindowTests

    <Fact>
    Public Sub Preview_ShowsTheNotesHeaderLinesAndTotalsInTheReportWindow()
        Ui.Run("USER1", Sub()
            Open("DCN2611001")
            Click(Entry.btnPreview)
            ' Preview must open exactly one report window.
            Dim report As frmReport = Application.OpenForms.OfType(Of frmReport).Single()
            Dim header As DataGridView = CType(report.crViewer.Controls("Header"), DataGridView)
            Dim lines As DataGridView = CType(report.crViewer.Controls("Detail"), DataGridView)
            ' The total is formatted with "0" so the decimal compares as text regardless of its
            ' scale.
            Assert.Equal({"DCN2611001", "PT Maju Jaya", "Jl. Sudirman 10", "990000"},
                         {header.Rows(0).Cells("InvoiceNo").Value, header.Rows(0).Cells("CustomerName").Value, header.Rows(0).Cells("Address1").Value,
                          CDec(header.Rows(0).Cells("TotalAmount").Value).ToString("0")})
            Assert.Equal({"Returned goods", "Price correction"}, lines.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("InvDesc").Value)))
            ' The document is captured before closing so its state can be checked once the window
            ' is gone.
            Dim document = CType(report.crViewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            report.Close()
            Assert.Null(document.FileName)
        End Sub)
    End Sub

    <Fact>
    Public Sub Preview_WithoutTheReportFileFailsAsTheReportEngineDoes()
        Dim report As String = IO.Path.Combine(Application.StartupPath, "Reports", "AC03DNCN-Report.rpt")
        ' Renaming the file makes the load fail, and the Finally block renames it back.
        IO.File.Move(report, report & ".away")
        Try
            Dim raised As Exception = Nothing
            ' The failure surfaces through Application.ThreadException rather than at the call, so
            ' a handler records it.
            Dim handler As Threading.ThreadExceptionEventHandler = Sub(sender, e) raised = e.Exception
            Try
                Ui.Run("USER1", Sub()
                                    AddHandler Application.ThreadException, handler
                                    Open("DCN2611001")
                                    Click(Entry.btnPreview)
                                End Sub)
            Catch ex As Exception
                ' Mono disposes a form whose Load failed, so showing it fails in turn.
            End Try
            ' The handler is removed through a second run so later tests do not record into it.
            Ui.Run("USER1", Sub() RemoveHandler Application.ThreadException, handler)
            Assert.IsType(Of CrystalDecisions.Shared.LoadSaveReportException)(raised)
            Assert.Equal("Load report failed.", raised.Message)
        Finally
            IO.File.Move(report & ".away", report)
        End Try
    End Sub

    <Fact>
    Public Sub Close_WhileEditingIsRefusedAndClosingTheSearchWindowStampsTheExitTime()
        Dim shown As List(Of String) = Ui.Run("ADMIN", Sub()
            Search.Show()
            Click(Search.btnNew)
            ' While a new entry is pending, both closes are refused, both windows stay visible,
            ' and no exit time is stamped.
            Entry.Close()
            Search.Close()
            Assert.True(Entry.Visible And Search.Visible)
            Assert.True(IsDBNull(Query("SELECT ExitTimestamp FROM SYS_LogUser_Detail WHERE UserID = 'ADMIN'").Rows(0)(0)))
            ' After Cancel, both windows close, and closing the search window stamps ADMIN's exit
            ' time, checked after the run.
            Click(Entry.btnCancel)
            Entry.Close()
            Search.Close()
            Assert.False(Application.OpenForms.OfType(Of frmSearch).Any() Or Application.OpenForms.OfType(Of frmEntry).Any())
        End Sub)
        Assert.Equal({"Please save or cancel the entry first.", "Please save or cancel the entry first."}, shown.Take(2))
        Assert.False(IsDBNull(Query("SELECT ExitTimestamp FROM SYS_LogUser_Detail WHERE UserID = 'ADMIN'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub Freeze_MakesTheEntryFormReadOnlyAndNewEditSaveAndDeleteAnswerFreeze()
        ' The flag is set before the note is opened and reset to 'N' in Finally.
        DAL.runExecuteQuery("UPDATE SYS_Program SET FreezeFlag = 'Y'")
        Try
            Dim shown As List(Of String) = Ui.Run("USER1", Sub()
                Open("DCN2611001")
                Assert.False(Entry.pnlBtn.Enabled Or Entry.pnlEntry.Enabled)
                For Each button As Button In {Entry.btnNew, Entry.btnEdit, Entry.btnSave, Entry.btnDelete}
                    ' Each of the four buttons must answer with the freeze message, giving four
                    ' identical messages.
                    Raise(button, "OnClick", EventArgs.Empty)
                Next
            End Sub)
            Assert.Equal(Enumerable.Repeat("The program is frozen for closing: no change can be made.", 4), shown)
        Finally
            DAL.runExecuteQuery("UPDATE SYS_Program SET FreezeFlag = 'N'")
        End Try
    End Sub

End Class
