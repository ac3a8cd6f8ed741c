' Shows a Crystal Reports document for the number in DNCNUmber, filled with the data set from
' ac03.Print. When the form closes, the report's engine job is released.
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmReport

    Private Sub frmReport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' When DNCNUmber is Nothing, the viewer stays empty. The report file is loaded from a
        ' Reports folder under the application's startup path.
        If Not IsNothing(DNCNUmber) Then
            Dim crPath As String = Application.StartupPath + "\Reports\" + "AC03DNCN-Report.rpt"
            Dim crReportDocument As New ReportDocument

            Dim ds As DataSet = ac03.Print(DNCNUmber, strUserLogin, "ReportSet")
            crReportDocument.Load(crPath)
            crReportDocument.SetDataSource(ds)
            crViewer.ReportSource = crReportDocument
            crViewer.Show()
        End If
    End Sub

    Private Sub frmReport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The report document holds an engine job until it is closed.
        If TypeOf crViewer.ReportSource Is ReportDocument Then CType(crViewer.ReportSource, ReportDocument).Close()
    End Sub
End Class
