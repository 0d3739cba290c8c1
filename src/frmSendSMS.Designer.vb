<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendSMS
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSendSMS))
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblErrorMsg = New System.Windows.Forms.Label
        Me.lblSubmitMode = New System.Windows.Forms.Label
        Me.lblProcessStatus = New System.Windows.Forms.Label
        Me.pnlContent = New System.Windows.Forms.Panel
        Me.txtSenderID = New System.Windows.Forms.TextBox
        Me.lblSenderID = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.btnStop = New System.Windows.Forms.Button
        Me.optSubmitToSelection = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.optSubmitToAll = New System.Windows.Forms.RadioButton
        Me.btnDeleteTemplate = New System.Windows.Forms.Button
        Me.btnSaveTemplate = New System.Windows.Forms.Button
        Me.btnClearText = New System.Windows.Forms.Button
        Me.btnTotalNumbers = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtScheduleTime = New System.Windows.Forms.DateTimePicker
        Me.chkSchedule = New System.Windows.Forms.CheckBox
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSubmit = New System.Windows.Forms.Button
        Me.lblNoOfSMS = New System.Windows.Forms.Label
        Me.txtSignature = New System.Windows.Forms.TextBox
        Me.chkAppendSignature = New System.Windows.Forms.CheckBox
        Me.cboTemplate = New System.Windows.Forms.ComboBox
        Me.txtMsgText = New System.Windows.Forms.TextBox
        Me.txtPhNosCount = New System.Windows.Forms.TextBox
        Me.chkDistinctNos = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboMobileColNo = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlColList = New System.Windows.Forms.Panel
        Me.chkColHeaders = New System.Windows.Forms.CheckBox
        Me.lstColList = New System.Windows.Forms.ListBox
        Me.pnlLogo = New System.Windows.Forms.Panel
        Me.lnkWebsite = New System.Windows.Forms.LinkLabel
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlContent.SuspendLayout()
        Me.pnlColList.SuspendLayout()
        Me.pnlLogo.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlFooter)
        Me.pnlMain.Controls.Add(Me.pnlContent)
        Me.pnlMain.Controls.Add(Me.pnlLogo)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(10, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(659, 472)
        Me.pnlMain.TabIndex = 0
        '
        'pnlFooter
        '
        Me.pnlFooter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlFooter.Controls.Add(Me.lblErrorMsg)
        Me.pnlFooter.Controls.Add(Me.lblSubmitMode)
        Me.pnlFooter.Controls.Add(Me.lblProcessStatus)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFooter.Location = New System.Drawing.Point(0, 395)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(659, 75)
        Me.pnlFooter.TabIndex = 10
        '
        'lblErrorMsg
        '
        Me.lblErrorMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrorMsg.ForeColor = System.Drawing.Color.Red
        Me.lblErrorMsg.Location = New System.Drawing.Point(11, 48)
        Me.lblErrorMsg.Name = "lblErrorMsg"
        Me.lblErrorMsg.Size = New System.Drawing.Size(635, 21)
        Me.lblErrorMsg.TabIndex = 2
        Me.lblErrorMsg.Text = "Error Message"
        Me.ToolTip1.SetToolTip(Me.lblErrorMsg, "Processing Status")
        Me.lblErrorMsg.Visible = False
        '
        'lblSubmitMode
        '
        Me.lblSubmitMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubmitMode.Location = New System.Drawing.Point(11, 3)
        Me.lblSubmitMode.Name = "lblSubmitMode"
        Me.lblSubmitMode.Size = New System.Drawing.Size(635, 15)
        Me.lblSubmitMode.TabIndex = 0
        Me.lblSubmitMode.Text = "Submit Mode"
        Me.ToolTip1.SetToolTip(Me.lblSubmitMode, "Submit Mode")
        '
        'lblProcessStatus
        '
        Me.lblProcessStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessStatus.Location = New System.Drawing.Point(11, 16)
        Me.lblProcessStatus.Name = "lblProcessStatus"
        Me.lblProcessStatus.Size = New System.Drawing.Size(635, 35)
        Me.lblProcessStatus.TabIndex = 1
        Me.lblProcessStatus.Text = "Message Text"
        Me.ToolTip1.SetToolTip(Me.lblProcessStatus, "Processing Status")
        '
        'pnlContent
        '
        Me.pnlContent.BackColor = System.Drawing.SystemColors.Control
        Me.pnlContent.Controls.Add(Me.txtSenderID)
        Me.pnlContent.Controls.Add(Me.lblSenderID)
        Me.pnlContent.Controls.Add(Me.ProgressBar1)
        Me.pnlContent.Controls.Add(Me.btnStop)
        Me.pnlContent.Controls.Add(Me.optSubmitToSelection)
        Me.pnlContent.Controls.Add(Me.Label3)
        Me.pnlContent.Controls.Add(Me.optSubmitToAll)
        Me.pnlContent.Controls.Add(Me.btnDeleteTemplate)
        Me.pnlContent.Controls.Add(Me.btnSaveTemplate)
        Me.pnlContent.Controls.Add(Me.btnClearText)
        Me.pnlContent.Controls.Add(Me.btnTotalNumbers)
        Me.pnlContent.Controls.Add(Me.GroupBox2)
        Me.pnlContent.Controls.Add(Me.GroupBox1)
        Me.pnlContent.Controls.Add(Me.dtScheduleTime)
        Me.pnlContent.Controls.Add(Me.chkSchedule)
        Me.pnlContent.Controls.Add(Me.btnPreview)
        Me.pnlContent.Controls.Add(Me.btnCancel)
        Me.pnlContent.Controls.Add(Me.btnSubmit)
        Me.pnlContent.Controls.Add(Me.lblNoOfSMS)
        Me.pnlContent.Controls.Add(Me.txtSignature)
        Me.pnlContent.Controls.Add(Me.chkAppendSignature)
        Me.pnlContent.Controls.Add(Me.cboTemplate)
        Me.pnlContent.Controls.Add(Me.txtMsgText)
        Me.pnlContent.Controls.Add(Me.txtPhNosCount)
        Me.pnlContent.Controls.Add(Me.chkDistinctNos)
        Me.pnlContent.Controls.Add(Me.Label2)
        Me.pnlContent.Controls.Add(Me.cboMobileColNo)
        Me.pnlContent.Controls.Add(Me.Label1)
        Me.pnlContent.Controls.Add(Me.pnlColList)
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlContent.Location = New System.Drawing.Point(0, 69)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.pnlContent.Size = New System.Drawing.Size(659, 326)
        Me.pnlContent.TabIndex = 0
        '
        'txtSenderID
        '
        Me.txtSenderID.BackColor = System.Drawing.Color.White
        Me.txtSenderID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSenderID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenderID.Location = New System.Drawing.Point(254, 39)
        Me.txtSenderID.MaxLength = 6
        Me.txtSenderID.Name = "txtSenderID"
        Me.txtSenderID.Size = New System.Drawing.Size(70, 13)
        Me.txtSenderID.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.txtSenderID, "Mobile Numbers Count")
        Me.txtSenderID.Visible = False
        '
        'lblSenderID
        '
        Me.lblSenderID.AutoSize = True
        Me.lblSenderID.Location = New System.Drawing.Point(198, 40)
        Me.lblSenderID.Name = "lblSenderID"
        Me.lblSenderID.Size = New System.Drawing.Size(55, 13)
        Me.lblSenderID.TabIndex = 29
        Me.lblSenderID.Text = "Sender ID"
        Me.lblSenderID.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ForeColor = System.Drawing.Color.GreenYellow
        Me.ProgressBar1.Location = New System.Drawing.Point(189, 304)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(463, 16)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 28
        '
        'btnStop
        '
        Me.btnStop.Enabled = False
        Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStop.Image = My.Resources.Resources.Delete
        Me.btnStop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStop.Location = New System.Drawing.Point(442, 267)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(67, 29)
        Me.btnStop.TabIndex = 27
        Me.btnStop.Text = "S&top"
        Me.btnStop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnStop, "Close")
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'optSubmitToSelection
        '
        Me.optSubmitToSelection.AutoSize = True
        Me.optSubmitToSelection.Location = New System.Drawing.Point(448, 246)
        Me.optSubmitToSelection.Name = "optSubmitToSelection"
        Me.optSubmitToSelection.Size = New System.Drawing.Size(102, 17)
        Me.optSubmitToSelection.TabIndex = 26
        Me.optSubmitToSelection.Text = "Selected Range"
        Me.ToolTip1.SetToolTip(Me.optSubmitToSelection, "Submit SMS only to numbers in selected range")
        Me.optSubmitToSelection.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(201, 248)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Submit to"
        Me.ToolTip1.SetToolTip(Me.Label3, "Submit or Schedule SMS to")
        '
        'optSubmitToAll
        '
        Me.optSubmitToAll.AutoSize = True
        Me.optSubmitToAll.Checked = True
        Me.optSubmitToAll.Location = New System.Drawing.Point(284, 246)
        Me.optSubmitToAll.Name = "optSubmitToAll"
        Me.optSubmitToAll.Size = New System.Drawing.Size(130, 17)
        Me.optSubmitToAll.TabIndex = 24
        Me.optSubmitToAll.TabStop = True
        Me.optSubmitToAll.Text = "All Numbers in Column"
        Me.ToolTip1.SetToolTip(Me.optSubmitToAll, "Submit SMS to all numbers in Mobile Number Column")
        Me.optSubmitToAll.UseVisualStyleBackColor = True
        '
        'btnDeleteTemplate
        '
        Me.btnDeleteTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteTemplate.Image = My.Resources.Resources.Delete
        Me.btnDeleteTemplate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteTemplate.Location = New System.Drawing.Point(584, 40)
        Me.btnDeleteTemplate.Name = "btnDeleteTemplate"
        Me.btnDeleteTemplate.Size = New System.Drawing.Size(69, 25)
        Me.btnDeleteTemplate.TabIndex = 17
        Me.btnDeleteTemplate.Text = "Delete"
        Me.btnDeleteTemplate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDeleteTemplate, "Delete selected template")
        Me.btnDeleteTemplate.UseVisualStyleBackColor = True
        '
        'btnSaveTemplate
        '
        Me.btnSaveTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveTemplate.Image = My.Resources.Resources.Save
        Me.btnSaveTemplate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveTemplate.Location = New System.Drawing.Point(507, 40)
        Me.btnSaveTemplate.Name = "btnSaveTemplate"
        Me.btnSaveTemplate.Size = New System.Drawing.Size(69, 25)
        Me.btnSaveTemplate.TabIndex = 16
        Me.btnSaveTemplate.Text = "Save"
        Me.btnSaveTemplate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSaveTemplate, "Update / Save SMS Text as Template")
        Me.btnSaveTemplate.UseVisualStyleBackColor = True
        '
        'btnClearText
        '
        Me.btnClearText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearText.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearText.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClearText.Location = New System.Drawing.Point(254, 55)
        Me.btnClearText.Name = "btnClearText"
        Me.btnClearText.Size = New System.Drawing.Size(55, 20)
        Me.btnClearText.TabIndex = 18
        Me.btnClearText.Text = "C&lear"
        Me.btnClearText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.btnClearText, "Clear SMS Text")
        Me.btnClearText.UseVisualStyleBackColor = True
        '
        'btnTotalNumbers
        '
        Me.btnTotalNumbers.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTotalNumbers.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTotalNumbers.Location = New System.Drawing.Point(479, 7)
        Me.btnTotalNumbers.Name = "btnTotalNumbers"
        Me.btnTotalNumbers.Size = New System.Drawing.Size(88, 21)
        Me.btnTotalNumbers.TabIndex = 13
        Me.btnTotalNumbers.Text = "Total Numbers:"
        Me.ToolTip1.SetToolTip(Me.btnTotalNumbers, "Validate and Count Mobile Numbers")
        Me.btnTotalNumbers.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(317, 69)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(336, 2)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(185, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(470, 2)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        '
        'dtScheduleTime
        '
        Me.dtScheduleTime.CustomFormat = "dd/MM/yyyy hh:mm tt"
        Me.dtScheduleTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtScheduleTime.Location = New System.Drawing.Point(372, 222)
        Me.dtScheduleTime.Name = "dtScheduleTime"
        Me.dtScheduleTime.Size = New System.Drawing.Size(146, 20)
        Me.dtScheduleTime.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.dtScheduleTime, "Select SMS Scheduling Time")
        '
        'chkSchedule
        '
        Me.chkSchedule.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkSchedule.Image = My.Resources.Resources.date_24
        Me.chkSchedule.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSchedule.Location = New System.Drawing.Point(200, 220)
        Me.chkSchedule.Name = "chkSchedule"
        Me.chkSchedule.Size = New System.Drawing.Size(146, 25)
        Me.chkSchedule.TabIndex = 5
        Me.chkSchedule.Text = "Schedule Delivery at"
        Me.ToolTip1.SetToolTip(Me.chkSchedule, "Check to Schedule SMS")
        Me.chkSchedule.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreview.Image = My.Resources.Resources.Search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPreview.Location = New System.Drawing.Point(262, 267)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(84, 29)
        Me.btnPreview.TabIndex = 7
        Me.btnPreview.Text = "&Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = My.Resources.Resources._Exit
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(516, 267)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 29)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Close")
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSubmit
        '
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubmit.Image = My.Resources.Resources.ei0021_24
        Me.btnSubmit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSubmit.Location = New System.Drawing.Point(352, 268)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(84, 29)
        Me.btnSubmit.TabIndex = 8
        Me.btnSubmit.Text = "&Submit"
        Me.btnSubmit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSubmit, "Submit / Schedule SMS")
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'lblNoOfSMS
        '
        Me.lblNoOfSMS.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblNoOfSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoOfSMS.Location = New System.Drawing.Point(201, 203)
        Me.lblNoOfSMS.Name = "lblNoOfSMS"
        Me.lblNoOfSMS.Size = New System.Drawing.Size(438, 18)
        Me.lblNoOfSMS.TabIndex = 4
        Me.lblNoOfSMS.Text = "0 SMS"
        Me.lblNoOfSMS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNoOfSMS, "SMS / Characters Counter")
        '
        'txtSignature
        '
        Me.txtSignature.BackColor = System.Drawing.SystemColors.Window
        Me.txtSignature.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSignature.Enabled = False
        Me.txtSignature.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSignature.Location = New System.Drawing.Point(374, 186)
        Me.txtSignature.Name = "txtSignature"
        Me.txtSignature.Size = New System.Drawing.Size(265, 13)
        Me.txtSignature.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtSignature, "Signature Text to be added at the end of SMS Text for every SMS")
        '
        'chkAppendSignature
        '
        Me.chkAppendSignature.AutoSize = True
        Me.chkAppendSignature.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkAppendSignature.Location = New System.Drawing.Point(201, 184)
        Me.chkAppendSignature.Name = "chkAppendSignature"
        Me.chkAppendSignature.Size = New System.Drawing.Size(167, 17)
        Me.chkAppendSignature.TabIndex = 2
        Me.chkAppendSignature.Text = "&Append Signature to Message"
        Me.ToolTip1.SetToolTip(Me.chkAppendSignature, "Check to append signature at end of SMS Text")
        Me.chkAppendSignature.UseVisualStyleBackColor = True
        '
        'cboTemplate
        '
        Me.cboTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTemplate.FormattingEnabled = True
        Me.cboTemplate.Location = New System.Drawing.Point(330, 42)
        Me.cboTemplate.Name = "cboTemplate"
        Me.cboTemplate.Size = New System.Drawing.Size(167, 21)
        Me.cboTemplate.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.cboTemplate, "Select Template")
        '
        'txtMsgText
        '
        Me.txtMsgText.AcceptsReturn = True
        Me.txtMsgText.BackColor = System.Drawing.SystemColors.Window
        Me.txtMsgText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMsgText.Location = New System.Drawing.Point(201, 77)
        Me.txtMsgText.MaxLength = 608
        Me.txtMsgText.Multiline = True
        Me.txtMsgText.Name = "txtMsgText"
        Me.txtMsgText.Size = New System.Drawing.Size(438, 103)
        Me.txtMsgText.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtMsgText, "It is recommanded not to use MS Word to compose SMS which will add Unicode charac" & _
                "ters to SMS")
        '
        'txtPhNosCount
        '
        Me.txtPhNosCount.BackColor = System.Drawing.Color.White
        Me.txtPhNosCount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPhNosCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhNosCount.Location = New System.Drawing.Point(570, 11)
        Me.txtPhNosCount.Name = "txtPhNosCount"
        Me.txtPhNosCount.ReadOnly = True
        Me.txtPhNosCount.Size = New System.Drawing.Size(86, 13)
        Me.txtPhNosCount.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtPhNosCount, "Mobile Numbers Count")
        '
        'chkDistinctNos
        '
        Me.chkDistinctNos.AutoSize = True
        Me.chkDistinctNos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkDistinctNos.Location = New System.Drawing.Point(375, 9)
        Me.chkDistinctNos.Name = "chkDistinctNos"
        Me.chkDistinctNos.Size = New System.Drawing.Size(104, 17)
        Me.chkDistinctNos.TabIndex = 12
        Me.chkDistinctNos.Text = "Distinct Numbers"
        Me.chkDistinctNos.UseVisualStyleBackColor = True
        Me.chkDistinctNos.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(198, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "S&MS Text"
        '
        'cboMobileColNo
        '
        Me.cboMobileColNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMobileColNo.FormattingEnabled = True
        Me.cboMobileColNo.Location = New System.Drawing.Point(305, 7)
        Me.cboMobileColNo.Name = "cboMobileColNo"
        Me.cboMobileColNo.Size = New System.Drawing.Size(63, 21)
        Me.cboMobileColNo.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cboMobileColNo, "Select Column Containing Mobile Numbers")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(184, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Mobile &Number Column"
        '
        'pnlColList
        '
        Me.pnlColList.BackColor = System.Drawing.Color.Transparent
        Me.pnlColList.Controls.Add(Me.chkColHeaders)
        Me.pnlColList.Controls.Add(Me.lstColList)
        Me.pnlColList.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlColList.Location = New System.Drawing.Point(10, 0)
        Me.pnlColList.Name = "pnlColList"
        Me.pnlColList.Padding = New System.Windows.Forms.Padding(0, 30, 0, 0)
        Me.pnlColList.Size = New System.Drawing.Size(168, 326)
        Me.pnlColList.TabIndex = 3
        '
        'chkColHeaders
        '
        Me.chkColHeaders.AutoSize = True
        Me.chkColHeaders.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkColHeaders.Location = New System.Drawing.Point(20, 7)
        Me.chkColHeaders.Name = "chkColHeaders"
        Me.chkColHeaders.Size = New System.Drawing.Size(130, 17)
        Me.chkColHeaders.TabIndex = 0
        Me.chkColHeaders.Text = "Data has &Header Row"
        Me.ToolTip1.SetToolTip(Me.chkColHeaders, "Check if first data row has column headings")
        Me.chkColHeaders.UseVisualStyleBackColor = True
        '
        'lstColList
        '
        Me.lstColList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstColList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstColList.FormattingEnabled = True
        Me.lstColList.Location = New System.Drawing.Point(0, 30)
        Me.lstColList.Name = "lstColList"
        Me.lstColList.Size = New System.Drawing.Size(168, 286)
        Me.lstColList.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lstColList, "Data Columns")
        '
        'pnlLogo
        '
        Me.pnlLogo.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlLogo.BackgroundImage = My.Resources.Resources.bg
        Me.pnlLogo.Controls.Add(Me.lnkWebsite)
        Me.pnlLogo.Controls.Add(Me.picLogo)
        Me.pnlLogo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLogo.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogo.Name = "pnlLogo"
        Me.pnlLogo.Size = New System.Drawing.Size(659, 69)
        Me.pnlLogo.TabIndex = 1
        '
        'lnkWebsite
        '
        Me.lnkWebsite.ActiveLinkColor = System.Drawing.Color.White
        Me.lnkWebsite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkWebsite.AutoSize = True
        Me.lnkWebsite.BackColor = System.Drawing.Color.Transparent
        Me.lnkWebsite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkWebsite.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkWebsite.ForeColor = System.Drawing.Color.White
        Me.lnkWebsite.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkWebsite.LinkColor = System.Drawing.Color.White
        Me.lnkWebsite.Location = New System.Drawing.Point(495, 6)
        Me.lnkWebsite.Name = "lnkWebsite"
        Me.lnkWebsite.Size = New System.Drawing.Size(164, 15)
        Me.lnkWebsite.TabIndex = 0
        Me.lnkWebsite.TabStop = True
        Me.lnkWebsite.Text = "www.textgateway.example"
        Me.ToolTip1.SetToolTip(Me.lnkWebsite, "Open Website Home Page")
        Me.lnkWebsite.VisitedLinkColor = System.Drawing.Color.White
        '
        'picLogo
        '
        Me.picLogo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.Image = My.Resources.Resources.BS_Logo_Black
        Me.picLogo.Location = New System.Drawing.Point(179, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(300, 62)
        Me.picLogo.TabIndex = 0
        Me.picLogo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picLogo, "Open Home Page")
        '
        'frmSendSMS
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = My.Resources.Resources.bg
        Me.ClientSize = New System.Drawing.Size(679, 482)
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSendSMS"
        Me.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send SMS"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlContent.ResumeLayout(False)
        Me.pnlContent.PerformLayout()
        Me.pnlColList.ResumeLayout(False)
        Me.pnlColList.PerformLayout()
        Me.pnlLogo.ResumeLayout(False)
        Me.pnlLogo.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlLogo As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents txtSignature As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendSignature As System.Windows.Forms.CheckBox
    Friend WithEvents cboTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents txtMsgText As System.Windows.Forms.TextBox
    Friend WithEvents txtPhNosCount As System.Windows.Forms.TextBox
    Friend WithEvents chkDistinctNos As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboMobileColNo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlColList As System.Windows.Forms.Panel
    Friend WithEvents chkColHeaders As System.Windows.Forms.CheckBox
    Friend WithEvents lstColList As System.Windows.Forms.ListBox
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblNoOfSMS As System.Windows.Forms.Label
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents chkSchedule As System.Windows.Forms.CheckBox
    Friend WithEvents dtScheduleTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnTotalNumbers As System.Windows.Forms.Button
    Friend WithEvents lblProcessStatus As System.Windows.Forms.Label
    Friend WithEvents btnClearText As System.Windows.Forms.Button
    Friend WithEvents btnSaveTemplate As System.Windows.Forms.Button
    Friend WithEvents btnDeleteTemplate As System.Windows.Forms.Button
    Friend WithEvents lblSubmitMode As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lnkWebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents optSubmitToAll As System.Windows.Forms.RadioButton
    Friend WithEvents optSubmitToSelection As System.Windows.Forms.RadioButton
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents lblErrorMsg As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents txtSenderID As System.Windows.Forms.TextBox
    Friend WithEvents lblSenderID As System.Windows.Forms.Label
End Class
