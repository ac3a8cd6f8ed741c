Partial Class frmEntry
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntry))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.pnlBtn = New System.Windows.Forms.Panel()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.lblPreview = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblDelete = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.lblNew = New System.Windows.Forms.Label()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblEdit = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblSave = New System.Windows.Forms.Label()
        Me.pnlEntry = New System.Windows.Forms.Panel()
        Me.TxtCustomerSection = New System.Windows.Forms.TextBox()
        Me.TxtFPNo2 = New System.Windows.Forms.TextBox()
        Me.TxtDueDate = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.CbPostPeriod = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.CbInvoYear = New System.Windows.Forms.ComboBox()
        Me.CbInvoMonth = New System.Windows.Forms.ComboBox()
        Me.TxtInvoNo = New System.Windows.Forms.TextBox()
        Me.TxtAdjNo = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TxtInvoiceDate = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TxtFPNo1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.CbSupplier = New System.Windows.Forms.ComboBox()
        Me.RdAR = New System.Windows.Forms.RadioButton()
        Me.RdAP = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CbCustomer = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TxtGridRow = New System.Windows.Forms.TextBox()
        Me.txtGrandTotal = New System.Windows.Forms.TextBox()
        Me.txtVat = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtTotAmount = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.txtBankAddress = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.TxtBankName = New System.Windows.Forms.TextBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.CbBankAccount = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TxtAmount = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtDescription = New System.Windows.Forms.TextBox()
        Me.TxtSeqNo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GridEntry = New System.Windows.Forms.DataGridView()
        Me.SeqNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stats = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TxtZip = New System.Windows.Forms.TextBox()
        Me.TxtState = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TxtPOReturn = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TxtSlsNoReturn = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.RdCreditNote = New System.Windows.Forms.RadioButton()
        Me.RdDebitNote = New System.Windows.Forms.RadioButton()
        Me.RdInvoice = New System.Windows.Forms.RadioButton()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TxtCity = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TxtAddr4 = New System.Windows.Forms.TextBox()
        Me.TxtAddr3 = New System.Windows.Forms.TextBox()
        Me.TxtAddr1 = New System.Windows.Forms.TextBox()
        Me.TxtAddr2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CbCurrency = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtContactName = New System.Windows.Forms.TextBox()
        Me.pnlModified = New System.Windows.Forms.Panel()
        Me.txtModTime = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtModUser = New System.Windows.Forms.TextBox()
        Me.pnlCreated = New System.Windows.Forms.Panel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtCreatedUser = New System.Windows.Forms.TextBox()
        Me.txtCreatedTime = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pnlBtn.SuspendLayout()
        Me.pnlEntry.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.pnlModified.SuspendLayout()
        Me.pnlCreated.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Controls.Add(Me.lblProgramName)
        Me.pnlHeader.Location = New System.Drawing.Point(1, 6)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(955, 62)
        Me.pnlHeader.TabIndex = 48
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 58)
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblProgramName.Location = New System.Drawing.Point(274, 0)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(392, 59)
        Me.lblProgramName.TabIndex = 13
        Me.lblProgramName.Text = "Debit / Credit Note"
        Me.lblProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lblCurrentTime)
        Me.Panel3.Controls.Add(Me.lblUserName)
        Me.Panel3.Location = New System.Drawing.Point(787, 6)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(168, 62)
        Me.Panel3.TabIndex = 15
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCurrentTime.Location = New System.Drawing.Point(5, 32)
        Me.lblCurrentTime.Name = "lblCurrentTime"
        Me.lblCurrentTime.Size = New System.Drawing.Size(155, 15)
        Me.lblCurrentTime.TabIndex = 6
        Me.lblCurrentTime.Text = "dd/MM/yyyy hh:mm:ss"
        Me.lblCurrentTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUserName
        '
        Me.lblUserName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblUserName.Location = New System.Drawing.Point(5, 13)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(155, 15)
        Me.lblUserName.TabIndex = 5
        Me.lblUserName.Text = "userID-FullName"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlBtn
        '
        Me.pnlBtn.BackColor = System.Drawing.Color.Khaki
        Me.pnlBtn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBtn.Controls.Add(Me.btnPreview)
        Me.pnlBtn.Controls.Add(Me.lblPreview)
        Me.pnlBtn.Controls.Add(Me.btnDelete)
        Me.pnlBtn.Controls.Add(Me.lblDelete)
        Me.pnlBtn.Controls.Add(Me.btnCancel)
        Me.pnlBtn.Controls.Add(Me.lblCancel)
        Me.pnlBtn.Controls.Add(Me.lblNew)
        Me.pnlBtn.Controls.Add(Me.btnEdit)
        Me.pnlBtn.Controls.Add(Me.btnNew)
        Me.pnlBtn.Controls.Add(Me.lblEdit)
        Me.pnlBtn.Controls.Add(Me.btnSave)
        Me.pnlBtn.Controls.Add(Me.lblSave)
        Me.pnlBtn.Location = New System.Drawing.Point(1, 75)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(954, 56)
        Me.pnlBtn.TabIndex = 29
        '
        'btnPreview
        '
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPreview.Location = New System.Drawing.Point(898, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(39, 36)
        Me.btnPreview.TabIndex = 5
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'lblPreview
        '
        Me.lblPreview.AutoSize = True
        Me.lblPreview.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreview.Location = New System.Drawing.Point(892, 38)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(53, 15)
        Me.lblPreview.TabIndex = 49
        Me.lblPreview.Text = "Preview"
        '
        'btnDelete
        '
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDelete.Location = New System.Drawing.Point(245, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(39, 36)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblDelete
        '
        Me.lblDelete.AutoSize = True
        Me.lblDelete.BackColor = System.Drawing.Color.Khaki
        Me.lblDelete.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelete.Location = New System.Drawing.Point(244, 37)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(43, 15)
        Me.lblDelete.TabIndex = 45
        Me.lblDelete.Text = "Delete"
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Location = New System.Drawing.Point(159, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(39, 36)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblCancel
        '
        Me.lblCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(158, 38)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(51, 15)
        Me.lblCancel.TabIndex = 47
        Me.lblCancel.Text = "Cancel"
        '
        'lblNew
        '
        Me.lblNew.AutoSize = True
        Me.lblNew.BackColor = System.Drawing.Color.Khaki
        Me.lblNew.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNew.Location = New System.Drawing.Point(12, 38)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(32, 15)
        Me.lblNew.TabIndex = 43
        Me.lblNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.BackgroundImage = CType(resources.GetObject("btnEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEdit.Location = New System.Drawing.Point(58, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(39, 36)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnNew.Location = New System.Drawing.Point(7, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(39, 36)
        Me.btnNew.TabIndex = 0
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'lblEdit
        '
        Me.lblEdit.AutoSize = True
        Me.lblEdit.BackColor = System.Drawing.Color.Khaki
        Me.lblEdit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdit.Location = New System.Drawing.Point(64, 38)
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.Size = New System.Drawing.Size(28, 15)
        Me.lblEdit.TabIndex = 37
        Me.lblEdit.Text = "Edit"
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.Location = New System.Drawing.Point(109, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(39, 36)
        Me.btnSave.TabIndex = 2
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblSave
        '
        Me.lblSave.AutoSize = True
        Me.lblSave.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSave.Location = New System.Drawing.Point(112, 38)
        Me.lblSave.Name = "lblSave"
        Me.lblSave.Size = New System.Drawing.Size(35, 15)
        Me.lblSave.TabIndex = 35
        Me.lblSave.Text = "Save"
        '
        'pnlEntry
        '
        Me.pnlEntry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEntry.Controls.Add(Me.TxtCustomerSection)
        Me.pnlEntry.Controls.Add(Me.TxtFPNo2)
        Me.pnlEntry.Controls.Add(Me.TxtDueDate)
        Me.pnlEntry.Controls.Add(Me.DateTimePicker2)
        Me.pnlEntry.Controls.Add(Me.Label39)
        Me.pnlEntry.Controls.Add(Me.CbPostPeriod)
        Me.pnlEntry.Controls.Add(Me.Label38)
        Me.pnlEntry.Controls.Add(Me.Label37)
        Me.pnlEntry.Controls.Add(Me.CbInvoYear)
        Me.pnlEntry.Controls.Add(Me.CbInvoMonth)
        Me.pnlEntry.Controls.Add(Me.TxtInvoNo)
        Me.pnlEntry.Controls.Add(Me.TxtAdjNo)
        Me.pnlEntry.Controls.Add(Me.Label33)
        Me.pnlEntry.Controls.Add(Me.TxtInvoiceDate)
        Me.pnlEntry.Controls.Add(Me.DateTimePicker1)
        Me.pnlEntry.Controls.Add(Me.Label32)
        Me.pnlEntry.Controls.Add(Me.TxtFPNo1)
        Me.pnlEntry.Controls.Add(Me.Label3)
        Me.pnlEntry.Controls.Add(Me.Label2)
        Me.pnlEntry.Controls.Add(Me.Panel7)
        Me.pnlEntry.Controls.Add(Me.GroupBox1)
        Me.pnlEntry.Controls.Add(Me.TxtZip)
        Me.pnlEntry.Controls.Add(Me.TxtState)
        Me.pnlEntry.Controls.Add(Me.Label27)
        Me.pnlEntry.Controls.Add(Me.Panel4)
        Me.pnlEntry.Controls.Add(Me.Label28)
        Me.pnlEntry.Controls.Add(Me.TxtCity)
        Me.pnlEntry.Controls.Add(Me.Label29)
        Me.pnlEntry.Controls.Add(Me.TxtAddr4)
        Me.pnlEntry.Controls.Add(Me.TxtAddr3)
        Me.pnlEntry.Controls.Add(Me.TxtAddr1)
        Me.pnlEntry.Controls.Add(Me.TxtAddr2)
        Me.pnlEntry.Controls.Add(Me.Label4)
        Me.pnlEntry.Controls.Add(Me.CbCurrency)
        Me.pnlEntry.Controls.Add(Me.Label10)
        Me.pnlEntry.Controls.Add(Me.Label9)
        Me.pnlEntry.Controls.Add(Me.TxtContactName)
        Me.pnlEntry.Location = New System.Drawing.Point(9, 135)
        Me.pnlEntry.Name = "pnlEntry"
        Me.pnlEntry.Size = New System.Drawing.Size(939, 569)
        Me.pnlEntry.TabIndex = 0
        '
        'TxtCustomerSection
        '
        Me.TxtCustomerSection.Location = New System.Drawing.Point(71, 208)
        Me.TxtCustomerSection.Name = "TxtCustomerSection"
        Me.TxtCustomerSection.ReadOnly = True
        Me.TxtCustomerSection.Size = New System.Drawing.Size(293, 21)
        Me.TxtCustomerSection.TabIndex = 519
        Me.TxtCustomerSection.TabStop = False
        Me.TxtCustomerSection.Visible = False
        '
        'TxtFPNo2
        '
        Me.TxtFPNo2.Location = New System.Drawing.Point(816, 160)
        Me.TxtFPNo2.MaxLength = 16
        Me.TxtFPNo2.Name = "TxtFPNo2"
        Me.TxtFPNo2.Size = New System.Drawing.Size(118, 21)
        Me.TxtFPNo2.TabIndex = 22
        '
        'TxtDueDate
        '
        Me.TxtDueDate.Location = New System.Drawing.Point(759, 208)
        Me.TxtDueDate.Mask = "##/##/####"
        Me.TxtDueDate.Name = "TxtDueDate"
        Me.TxtDueDate.Size = New System.Drawing.Size(90, 21)
        Me.TxtDueDate.TabIndex = 26
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(851, 208)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(16, 21)
        Me.DateTimePicker2.TabIndex = 27
        Me.DateTimePicker2.TabStop = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(669, 212)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(59, 15)
        Me.Label39.TabIndex = 517
        Me.Label39.Text = "Due Date"
        '
        'CbPostPeriod
        '
        Me.CbPostPeriod.FormattingEnabled = True
        Me.CbPostPeriod.Location = New System.Drawing.Point(101, 3)
        Me.CbPostPeriod.MaxLength = 6
        Me.CbPostPeriod.Name = "CbPostPeriod"
        Me.CbPostPeriod.Size = New System.Drawing.Size(142, 23)
        Me.CbPostPeriod.TabIndex = 6
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(2, 6)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(88, 15)
        Me.Label38.TabIndex = 513
        Me.Label38.Text = "Posting Period"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(756, 140)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 15)
        Me.Label37.TabIndex = 512
        Me.Label37.Text = "DCN"
        '
        'CbInvoYear
        '
        Me.CbInvoYear.Enabled = False
        Me.CbInvoYear.FormattingEnabled = True
        Me.CbInvoYear.Location = New System.Drawing.Point(793, 136)
        Me.CbInvoYear.MaxLength = 2
        Me.CbInvoYear.Name = "CbInvoYear"
        Me.CbInvoYear.Size = New System.Drawing.Size(40, 23)
        Me.CbInvoYear.TabIndex = 19
        '
        'CbInvoMonth
        '
        Me.CbInvoMonth.Enabled = False
        Me.CbInvoMonth.FormattingEnabled = True
        Me.CbInvoMonth.Location = New System.Drawing.Point(836, 136)
        Me.CbInvoMonth.MaxLength = 2
        Me.CbInvoMonth.Name = "CbInvoMonth"
        Me.CbInvoMonth.Size = New System.Drawing.Size(40, 23)
        Me.CbInvoMonth.TabIndex = 20
        '
        'TxtInvoNo
        '
        Me.TxtInvoNo.Location = New System.Drawing.Point(879, 136)
        Me.TxtInvoNo.Name = "TxtInvoNo"
        Me.TxtInvoNo.ReadOnly = True
        Me.TxtInvoNo.Size = New System.Drawing.Size(55, 21)
        Me.TxtInvoNo.TabIndex = 509
        Me.TxtInvoNo.TabStop = False
        Me.TxtInvoNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtAdjNo
        '
        Me.TxtAdjNo.Location = New System.Drawing.Point(759, 112)
        Me.TxtAdjNo.MaxLength = 10
        Me.TxtAdjNo.Name = "TxtAdjNo"
        Me.TxtAdjNo.Size = New System.Drawing.Size(142, 21)
        Me.TxtAdjNo.TabIndex = 18
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(668, 116)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(88, 15)
        Me.Label33.TabIndex = 507
        Me.Label33.Text = "Adjusment No."
        '
        'TxtInvoiceDate
        '
        Me.TxtInvoiceDate.Location = New System.Drawing.Point(759, 184)
        Me.TxtInvoiceDate.Mask = "##/##/####"
        Me.TxtInvoiceDate.Name = "TxtInvoiceDate"
        Me.TxtInvoiceDate.Size = New System.Drawing.Size(90, 21)
        Me.TxtInvoiceDate.TabIndex = 23
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(851, 184)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(16, 21)
        Me.DateTimePicker1.TabIndex = 24
        Me.DateTimePicker1.TabStop = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(669, 188)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(74, 15)
        Me.Label32.TabIndex = 506
        Me.Label32.Text = "Invoice Date"
        '
        'TxtFPNo1
        '
        Me.TxtFPNo1.Location = New System.Drawing.Point(759, 160)
        Me.TxtFPNo1.MaxLength = 4
        Me.TxtFPNo1.Name = "TxtFPNo1"
        Me.TxtFPNo1.Size = New System.Drawing.Size(55, 21)
        Me.TxtFPNo1.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(669, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 15)
        Me.Label3.TabIndex = 502
        Me.Label3.Text = "FP No"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(669, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 15)
        Me.Label2.TabIndex = 500
        Me.Label2.Text = "Invoice No"
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.Label36)
        Me.Panel7.Controls.Add(Me.CbSupplier)
        Me.Panel7.Controls.Add(Me.RdAR)
        Me.Panel7.Controls.Add(Me.RdAP)
        Me.Panel7.Controls.Add(Me.Label8)
        Me.Panel7.Controls.Add(Me.CbCustomer)
        Me.Panel7.Location = New System.Drawing.Point(5, 32)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(483, 72)
        Me.Panel7.TabIndex = 7
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(8, 32)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(53, 15)
        Me.Label36.TabIndex = 502
        Me.Label36.Text = "Supplier"
        '
        'CbSupplier
        '
        Me.CbSupplier.DropDownWidth = 300
        Me.CbSupplier.FormattingEnabled = True
        Me.CbSupplier.Location = New System.Drawing.Point(68, 29)
        Me.CbSupplier.MaxLength = 12
        Me.CbSupplier.Name = "CbSupplier"
        Me.CbSupplier.Size = New System.Drawing.Size(139, 23)
        Me.CbSupplier.TabIndex = 10
        '
        'RdAR
        '
        Me.RdAR.AutoSize = True
        Me.RdAR.Location = New System.Drawing.Point(253, 4)
        Me.RdAR.Name = "RdAR"
        Me.RdAR.Size = New System.Drawing.Size(41, 19)
        Me.RdAR.TabIndex = 9
        Me.RdAR.TabStop = True
        Me.RdAR.Text = "AR"
        Me.RdAR.UseVisualStyleBackColor = True
        '
        'RdAP
        '
        Me.RdAP.AutoSize = True
        Me.RdAP.Location = New System.Drawing.Point(11, 4)
        Me.RdAP.Name = "RdAP"
        Me.RdAP.Size = New System.Drawing.Size(40, 19)
        Me.RdAP.TabIndex = 8
        Me.RdAP.TabStop = True
        Me.RdAP.Text = "AP"
        Me.RdAP.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(250, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 15)
        Me.Label8.TabIndex = 87
        Me.Label8.Text = "Customer"
        '
        'CbCustomer
        '
        Me.CbCustomer.DropDownWidth = 300
        Me.CbCustomer.FormattingEnabled = True
        Me.CbCustomer.Location = New System.Drawing.Point(330, 29)
        Me.CbCustomer.MaxLength = 12
        Me.CbCustomer.Name = "CbCustomer"
        Me.CbCustomer.Size = New System.Drawing.Size(139, 23)
        Me.CbCustomer.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtGridRow)
        Me.GroupBox1.Controls.Add(Me.txtGrandTotal)
        Me.GroupBox1.Controls.Add(Me.txtVat)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtTotAmount)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtDiscount)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.txtBankAddress)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.btnUpdate)
        Me.GroupBox1.Controls.Add(Me.TxtBankName)
        Me.GroupBox1.Controls.Add(Me.btnRemove)
        Me.GroupBox1.Controls.Add(Me.CbBankAccount)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.TxtAmount)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.TxtDescription)
        Me.GroupBox1.Controls.Add(Me.TxtSeqNo)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.GridEntry)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 232)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(931, 334)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        '
        'TxtGridRow
        '
        Me.TxtGridRow.Location = New System.Drawing.Point(10, 16)
        Me.TxtGridRow.Name = "TxtGridRow"
        Me.TxtGridRow.ReadOnly = True
        Me.TxtGridRow.Size = New System.Drawing.Size(44, 21)
        Me.TxtGridRow.TabIndex = 496
        Me.TxtGridRow.TabStop = False
        Me.TxtGridRow.Visible = False
        '
        'txtGrandTotal
        '
        Me.txtGrandTotal.Location = New System.Drawing.Point(780, 307)
        Me.txtGrandTotal.Name = "txtGrandTotal"
        Me.txtGrandTotal.ReadOnly = True
        Me.txtGrandTotal.Size = New System.Drawing.Size(142, 21)
        Me.txtGrandTotal.TabIndex = 489
        Me.txtGrandTotal.TabStop = False
        Me.txtGrandTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVat
        '
        Me.txtVat.Location = New System.Drawing.Point(780, 283)
        Me.txtVat.Name = "txtVat"
        Me.txtVat.ReadOnly = True
        Me.txtVat.Size = New System.Drawing.Size(142, 21)
        Me.txtVat.TabIndex = 488
        Me.txtVat.TabStop = False
        Me.txtVat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(699, 310)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(70, 15)
        Me.Label23.TabIndex = 487
        Me.Label23.Text = "Grand Total"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(699, 286)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(54, 15)
        Me.Label22.TabIndex = 486
        Me.Label22.Text = "VAT 10%"
        '
        'txtTotAmount
        '
        Me.txtTotAmount.Location = New System.Drawing.Point(780, 235)
        Me.txtTotAmount.Name = "txtTotAmount"
        Me.txtTotAmount.ReadOnly = True
        Me.txtTotAmount.Size = New System.Drawing.Size(142, 21)
        Me.txtTotAmount.TabIndex = 485
        Me.txtTotAmount.TabStop = False
        Me.txtTotAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(697, 241)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(77, 15)
        Me.Label21.TabIndex = 484
        Me.Label21.Text = "Total Amount"
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(780, 259)
        Me.txtDiscount.MaxLength = 17
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(142, 21)
        Me.txtDiscount.TabIndex = 36
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(697, 262)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(56, 15)
        Me.Label20.TabIndex = 482
        Me.Label20.Text = "Discount"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(863, 54)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 15)
        Me.Label17.TabIndex = 481
        Me.Label17.Text = "Remove"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(814, 54)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 15)
        Me.Label18.TabIndex = 480
        Me.Label18.Text = "Update"
        '
        'btnAdd
        '
        Me.btnAdd.BackgroundImage = CType(resources.GetObject("btnAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAdd.Location = New System.Drawing.Point(764, 16)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(39, 36)
        Me.btnAdd.TabIndex = 31
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'txtBankAddress
        '
        Me.txtBankAddress.Location = New System.Drawing.Point(138, 283)
        Me.txtBankAddress.Name = "txtBankAddress"
        Me.txtBankAddress.ReadOnly = True
        Me.txtBankAddress.Size = New System.Drawing.Size(473, 21)
        Me.txtBankAddress.TabIndex = 495
        Me.txtBankAddress.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(770, 54)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 15)
        Me.Label19.TabIndex = 479
        Me.Label19.Text = "Add"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(5, 285)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(83, 15)
        Me.Label26.TabIndex = 494
        Me.Label26.Text = "Bank Address"
        '
        'btnUpdate
        '
        Me.btnUpdate.BackgroundImage = CType(resources.GetObject("btnUpdate.BackgroundImage"), System.Drawing.Image)
        Me.btnUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUpdate.Location = New System.Drawing.Point(817, 16)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(39, 36)
        Me.btnUpdate.TabIndex = 32
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'TxtBankName
        '
        Me.TxtBankName.Location = New System.Drawing.Point(138, 259)
        Me.TxtBankName.Name = "TxtBankName"
        Me.TxtBankName.ReadOnly = True
        Me.TxtBankName.Size = New System.Drawing.Size(142, 21)
        Me.TxtBankName.TabIndex = 493
        Me.TxtBankName.TabStop = False
        '
        'btnRemove
        '
        Me.btnRemove.BackgroundImage = CType(resources.GetObject("btnRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRemove.Location = New System.Drawing.Point(869, 16)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(39, 36)
        Me.btnRemove.TabIndex = 33
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'CbBankAccount
        '
        Me.CbBankAccount.DropDownWidth = 250
        Me.CbBankAccount.FormattingEnabled = True
        Me.CbBankAccount.Location = New System.Drawing.Point(138, 233)
        Me.CbBankAccount.MaxLength = 20
        Me.CbBankAccount.Name = "CbBankAccount"
        Me.CbBankAccount.Size = New System.Drawing.Size(142, 23)
        Me.CbBankAccount.TabIndex = 35
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(5, 262)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 15)
        Me.Label24.TabIndex = 491
        Me.Label24.Text = "Bank Name"
        '
        'TxtAmount
        '
        Me.TxtAmount.Location = New System.Drawing.Point(622, 44)
        Me.TxtAmount.MaxLength = 16
        Me.TxtAmount.Name = "TxtAmount"
        Me.TxtAmount.Size = New System.Drawing.Size(120, 21)
        Me.TxtAmount.TabIndex = 30
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(5, 236)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(109, 15)
        Me.Label25.TabIndex = 490
        Me.Label25.Text = "VALREREL Bank Account"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(565, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 15)
        Me.Label13.TabIndex = 474
        Me.Label13.Text = "Amount"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(130, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 15)
        Me.Label12.TabIndex = 473
        Me.Label12.Text = "Description"
        '
        'TxtDescription
        '
        Me.TxtDescription.Location = New System.Drawing.Point(201, 45)
        Me.TxtDescription.MaxLength = 100
        Me.TxtDescription.Name = "TxtDescription"
        Me.TxtDescription.Size = New System.Drawing.Size(335, 21)
        Me.TxtDescription.TabIndex = 29
        '
        'TxtSeqNo
        '
        Me.TxtSeqNo.Location = New System.Drawing.Point(61, 45)
        Me.TxtSeqNo.Name = "TxtSeqNo"
        Me.TxtSeqNo.ReadOnly = True
        Me.TxtSeqNo.Size = New System.Drawing.Size(44, 21)
        Me.TxtSeqNo.TabIndex = 471
        Me.TxtSeqNo.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 15)
        Me.Label11.TabIndex = 470
        Me.Label11.Text = "Seq No"
        '
        'GridEntry
        '
        Me.GridEntry.AllowUserToAddRows = False
        Me.GridEntry.AllowUserToDeleteRows = False
        Me.GridEntry.AllowUserToOrderColumns = True
        Me.GridEntry.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridEntry.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SeqNo, Me.Description, Me.Amount, Me.Stats})
        Me.GridEntry.Location = New System.Drawing.Point(8, 72)
        Me.GridEntry.MultiSelect = False
        Me.GridEntry.Name = "GridEntry"
        Me.GridEntry.ReadOnly = True
        Me.GridEntry.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridEntry.Size = New System.Drawing.Size(914, 155)
        Me.GridEntry.TabIndex = 34
        Me.GridEntry.TabStop = False
        '
        'SeqNo
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.SeqNo.DefaultCellStyle = DataGridViewCellStyle1
        Me.SeqNo.FillWeight = 50.0!
        Me.SeqNo.HeaderText = "Seq No"
        Me.SeqNo.Name = "SeqNo"
        Me.SeqNo.ReadOnly = True
        Me.SeqNo.Width = 50
        '
        'Description
        '
        Me.Description.FillWeight = 700.0!
        Me.Description.HeaderText = "Description"
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        Me.Description.Width = 670
        '
        'Amount
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Amount.DefaultCellStyle = DataGridViewCellStyle4
        Me.Amount.FillWeight = 150.0!
        Me.Amount.HeaderText = "Amount"
        Me.Amount.Name = "Amount"
        Me.Amount.ReadOnly = True
        Me.Amount.Width = 150
        '
        'Stats
        '
        Me.Stats.HeaderText = "Column1"
        Me.Stats.Name = "Stats"
        Me.Stats.ReadOnly = True
        Me.Stats.Visible = False
        '
        'TxtZip
        '
        Me.TxtZip.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtZip.Location = New System.Drawing.Point(495, 160)
        Me.TxtZip.Name = "TxtZip"
        Me.TxtZip.ReadOnly = True
        Me.TxtZip.Size = New System.Drawing.Size(131, 21)
        Me.TxtZip.TabIndex = 467
        Me.TxtZip.TabStop = False
        '
        'TxtState
        '
        Me.TxtState.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtState.Location = New System.Drawing.Point(495, 136)
        Me.TxtState.Name = "TxtState"
        Me.TxtState.ReadOnly = True
        Me.TxtState.Size = New System.Drawing.Size(131, 21)
        Me.TxtState.TabIndex = 466
        Me.TxtState.TabStop = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(386, 139)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(91, 15)
        Me.Label27.TabIndex = 465
        Me.Label27.Text = "State / Province"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.TxtPOReturn)
        Me.Panel4.Controls.Add(Me.Label35)
        Me.Panel4.Controls.Add(Me.TxtSlsNoReturn)
        Me.Panel4.Controls.Add(Me.Label34)
        Me.Panel4.Controls.Add(Me.RdCreditNote)
        Me.Panel4.Controls.Add(Me.RdDebitNote)
        Me.Panel4.Controls.Add(Me.RdInvoice)
        Me.Panel4.Location = New System.Drawing.Point(571, 23)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(363, 81)
        Me.Panel4.TabIndex = 12
        '
        'TxtPOReturn
        '
        Me.TxtPOReturn.Location = New System.Drawing.Point(79, 52)
        Me.TxtPOReturn.MaxLength = 10
        Me.TxtPOReturn.Name = "TxtPOReturn"
        Me.TxtPOReturn.Size = New System.Drawing.Size(115, 21)
        Me.TxtPOReturn.TabIndex = 16
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(76, 34)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(119, 15)
        Me.Label35.TabIndex = 499
        Me.Label35.Text = "Purchase Return No"
        '
        'TxtSlsNoReturn
        '
        Me.TxtSlsNoReturn.Location = New System.Drawing.Point(208, 52)
        Me.TxtSlsNoReturn.MaxLength = 10
        Me.TxtSlsNoReturn.Name = "TxtSlsNoReturn"
        Me.TxtSlsNoReturn.Size = New System.Drawing.Size(115, 21)
        Me.TxtSlsNoReturn.TabIndex = 17
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(205, 34)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(98, 15)
        Me.Label34.TabIndex = 497
        Me.Label34.Text = "Sales Return No"
        '
        'RdCreditNote
        '
        Me.RdCreditNote.AutoSize = True
        Me.RdCreditNote.Location = New System.Drawing.Point(208, 8)
        Me.RdCreditNote.Name = "RdCreditNote"
        Me.RdCreditNote.Size = New System.Drawing.Size(87, 19)
        Me.RdCreditNote.TabIndex = 15
        Me.RdCreditNote.TabStop = True
        Me.RdCreditNote.Text = "Credit Note"
        Me.RdCreditNote.UseVisualStyleBackColor = True
        '
        'RdDebitNote
        '
        Me.RdDebitNote.AutoSize = True
        Me.RdDebitNote.Location = New System.Drawing.Point(79, 8)
        Me.RdDebitNote.Name = "RdDebitNote"
        Me.RdDebitNote.Size = New System.Drawing.Size(83, 19)
        Me.RdDebitNote.TabIndex = 14
        Me.RdDebitNote.TabStop = True
        Me.RdDebitNote.Text = "Debit Note"
        Me.RdDebitNote.UseVisualStyleBackColor = True
        '
        'RdInvoice
        '
        Me.RdInvoice.AutoSize = True
        Me.RdInvoice.Location = New System.Drawing.Point(10, 8)
        Me.RdInvoice.Name = "RdInvoice"
        Me.RdInvoice.Size = New System.Drawing.Size(63, 19)
        Me.RdInvoice.TabIndex = 13
        Me.RdInvoice.TabStop = True
        Me.RdInvoice.Text = "Invoice"
        Me.RdInvoice.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(386, 116)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(27, 15)
        Me.Label28.TabIndex = 463
        Me.Label28.Text = "City"
        '
        'TxtCity
        '
        Me.TxtCity.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCity.Location = New System.Drawing.Point(495, 112)
        Me.TxtCity.Name = "TxtCity"
        Me.TxtCity.ReadOnly = True
        Me.TxtCity.Size = New System.Drawing.Size(131, 21)
        Me.TxtCity.TabIndex = 464
        Me.TxtCity.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(385, 162)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(101, 15)
        Me.Label29.TabIndex = 462
        Me.Label29.Text = "Zip / Postal Code"
        '
        'TxtAddr4
        '
        Me.TxtAddr4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAddr4.Location = New System.Drawing.Point(71, 185)
        Me.TxtAddr4.Name = "TxtAddr4"
        Me.TxtAddr4.ReadOnly = True
        Me.TxtAddr4.Size = New System.Drawing.Size(293, 21)
        Me.TxtAddr4.TabIndex = 461
        Me.TxtAddr4.TabStop = False
        '
        'TxtAddr3
        '
        Me.TxtAddr3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAddr3.Location = New System.Drawing.Point(71, 161)
        Me.TxtAddr3.Name = "TxtAddr3"
        Me.TxtAddr3.ReadOnly = True
        Me.TxtAddr3.Size = New System.Drawing.Size(293, 21)
        Me.TxtAddr3.TabIndex = 460
        Me.TxtAddr3.TabStop = False
        '
        'TxtAddr1
        '
        Me.TxtAddr1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAddr1.Location = New System.Drawing.Point(71, 113)
        Me.TxtAddr1.Name = "TxtAddr1"
        Me.TxtAddr1.ReadOnly = True
        Me.TxtAddr1.Size = New System.Drawing.Size(293, 21)
        Me.TxtAddr1.TabIndex = 459
        Me.TxtAddr1.TabStop = False
        '
        'TxtAddr2
        '
        Me.TxtAddr2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAddr2.Location = New System.Drawing.Point(71, 137)
        Me.TxtAddr2.Name = "TxtAddr2"
        Me.TxtAddr2.ReadOnly = True
        Me.TxtAddr2.Size = New System.Drawing.Size(293, 21)
        Me.TxtAddr2.TabIndex = 458
        Me.TxtAddr2.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 15)
        Me.Label4.TabIndex = 457
        Me.Label4.Text = "Address"
        '
        'CbCurrency
        '
        Me.CbCurrency.DropDownWidth = 200
        Me.CbCurrency.FormattingEnabled = True
        Me.CbCurrency.Location = New System.Drawing.Point(495, 208)
        Me.CbCurrency.MaxLength = 3
        Me.CbCurrency.Name = "CbCurrency"
        Me.CbCurrency.Size = New System.Drawing.Size(150, 23)
        Me.CbCurrency.TabIndex = 25
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(386, 211)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 15)
        Me.Label10.TabIndex = 94
        Me.Label10.Text = "Currency"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(385, 190)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 15)
        Me.Label9.TabIndex = 93
        Me.Label9.Text = "Contact Name"
        '
        'TxtContactName
        '
        Me.TxtContactName.Location = New System.Drawing.Point(495, 184)
        Me.TxtContactName.Name = "TxtContactName"
        Me.TxtContactName.ReadOnly = True
        Me.TxtContactName.Size = New System.Drawing.Size(150, 21)
        Me.TxtContactName.TabIndex = 92
        Me.TxtContactName.TabStop = False
        '
        'pnlModified
        '
        Me.pnlModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlModified.Controls.Add(Me.txtModTime)
        Me.pnlModified.Controls.Add(Me.Label30)
        Me.pnlModified.Controls.Add(Me.txtModUser)
        Me.pnlModified.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlModified.Location = New System.Drawing.Point(309, 706)
        Me.pnlModified.Name = "pnlModified"
        Me.pnlModified.Size = New System.Drawing.Size(297, 29)
        Me.pnlModified.TabIndex = 61
        '
        'txtModTime
        '
        Me.txtModTime.Enabled = False
        Me.txtModTime.Location = New System.Drawing.Point(159, 3)
        Me.txtModTime.Name = "txtModTime"
        Me.txtModTime.ReadOnly = True
        Me.txtModTime.Size = New System.Drawing.Size(129, 20)
        Me.txtModTime.TabIndex = 64
        Me.txtModTime.TabStop = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(3, 6)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(71, 14)
        Me.Label30.TabIndex = 5
        Me.Label30.Text = "Last Modified"
        '
        'txtModUser
        '
        Me.txtModUser.Enabled = False
        Me.txtModUser.Location = New System.Drawing.Point(88, 3)
        Me.txtModUser.Name = "txtModUser"
        Me.txtModUser.ReadOnly = True
        Me.txtModUser.Size = New System.Drawing.Size(65, 20)
        Me.txtModUser.TabIndex = 63
        Me.txtModUser.TabStop = False
        '
        'pnlCreated
        '
        Me.pnlCreated.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCreated.Controls.Add(Me.Label31)
        Me.pnlCreated.Controls.Add(Me.txtCreatedUser)
        Me.pnlCreated.Controls.Add(Me.txtCreatedTime)
        Me.pnlCreated.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCreated.Location = New System.Drawing.Point(9, 706)
        Me.pnlCreated.Name = "pnlCreated"
        Me.pnlCreated.Size = New System.Drawing.Size(297, 29)
        Me.pnlCreated.TabIndex = 60
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(3, 6)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(45, 14)
        Me.Label31.TabIndex = 6
        Me.Label31.Text = "Created"
        '
        'txtCreatedUser
        '
        Me.txtCreatedUser.Enabled = False
        Me.txtCreatedUser.Location = New System.Drawing.Point(87, 3)
        Me.txtCreatedUser.Name = "txtCreatedUser"
        Me.txtCreatedUser.ReadOnly = True
        Me.txtCreatedUser.Size = New System.Drawing.Size(65, 20)
        Me.txtCreatedUser.TabIndex = 61
        Me.txtCreatedUser.TabStop = False
        '
        'txtCreatedTime
        '
        Me.txtCreatedTime.Enabled = False
        Me.txtCreatedTime.Location = New System.Drawing.Point(158, 3)
        Me.txtCreatedTime.Name = "txtCreatedTime"
        Me.txtCreatedTime.ReadOnly = True
        Me.txtCreatedTime.Size = New System.Drawing.Size(129, 20)
        Me.txtCreatedTime.TabIndex = 62
        Me.txtCreatedTime.TabStop = False
        '
        'frmEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(955, 738)
        Me.Controls.Add(Me.pnlModified)
        Me.Controls.Add(Me.pnlCreated)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnlEntry)
        Me.Controls.Add(Me.pnlBtn)
        Me.Controls.Add(Me.pnlHeader)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(971, 777)
        Me.MinimumSize = New System.Drawing.Size(971, 777)
        Me.Name = "frmEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AC03DNCN | Debit / Credit Note - Entry"
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlBtn.PerformLayout()
        Me.pnlEntry.ResumeLayout(False)
        Me.pnlEntry.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.GridEntry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pnlModified.ResumeLayout(False)
        Me.pnlModified.PerformLayout()
        Me.pnlCreated.ResumeLayout(False)
        Me.pnlCreated.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
