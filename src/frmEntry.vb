' Declares, as one part of the partial frmEntry form class, the controls the form holds and one
' string field. The imports bring in OleDb, SqlClient and Odbc data access, the Crystal Reports
' engine, threading, and the program's BLL and DAL namespaces for the class's other code. Each
' control field is Friend and WithEvents, so any code in the assembly can reach it and handlers
' can bind to it with Handles clauses. Nothing here creates the controls, so each field stays
' Nothing until it is assigned.
Imports AC103DNCN.BLL
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Threading
Imports AC103DNCN.DAL
Imports System.Data.Odbc

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' When a new control is assigned to a WithEvents field, handlers bound with Handles are
    ''' rewired automatically, so replacing a control keeps its events connected.
    ''' </summary>
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtDescription As System.Windows.Forms.TextBox
    Friend WithEvents TxtSeqNo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GridEntry As System.Windows.Forms.DataGridView
    Friend WithEvents TxtPOReturn As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TxtSlsNoReturn As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents RdCreditNote As System.Windows.Forms.RadioButton
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents CbSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents RdAR As System.Windows.Forms.RadioButton
    Friend WithEvents RdAP As System.Windows.Forms.RadioButton
    Friend WithEvents TxtAdjNo As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    ''' <summary>
    ''' A masked text box checks typed input against its Mask property instead of accepting free
    ''' text.
    ''' </summary>
    Friend WithEvents TxtInvoiceDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TxtFPNo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents CbInvoYear As System.Windows.Forms.ComboBox
    Friend WithEvents CbInvoMonth As System.Windows.Forms.ComboBox
    Friend WithEvents TxtInvoNo As System.Windows.Forms.TextBox
    Friend WithEvents CbPostPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents TxtDueDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can update these
    ''' controls directly without cross-thread invoking.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TxtFPNo2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtGridRow As System.Windows.Forms.TextBox
    Friend WithEvents TxtCustomerSection As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each of these four fields holds a DataGridViewTextBoxColumn, whose cells are edited through
    ''' a text box.
    ''' </summary>
    Friend WithEvents SeqNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Amount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stats As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Dim at class level makes this field Private; as a String it is Nothing until assigned, so
    ''' reads before that must allow for Nothing.
    ''' </summary>
    Dim includeTaxFlag As String

End Class
