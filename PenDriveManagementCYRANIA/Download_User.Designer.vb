<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Download_User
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSSR_UserRead = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lvSSRUser = New System.Windows.Forms.ListView()
        Me.columnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.gpDownload = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSClr = New System.Windows.Forms.Label()
        Me.lblSSel = New System.Windows.Forms.Label()
        Me.lblDownSts = New System.Windows.Forms.Label()
        Me.dgTerminal = New System.Windows.Forms.DataGridView()
        Me.EmpNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.empName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.upEmp = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.upFing = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.upPriviliege = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.upPass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.upsts = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.upDev = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rbEmployee = New System.Windows.Forms.RadioButton()
        Me.rbLog = New System.Windows.Forms.RadioButton()
        Me.lvSSRAttLog = New System.Windows.Forms.ListView()
        Me.columnHeader22 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader31 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader32 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader33 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnSSRAttLogRead = New System.Windows.Forms.Button()
        Me.gpOptions = New System.Windows.Forms.GroupBox()
        Me.btDown = New System.Windows.Forms.Button()
        Me.btSave = New System.Windows.Forms.Button()
        Me.bg_downUsr = New System.ComponentModel.BackgroundWorker()
        Me.pLine = New System.Windows.Forms.Panel()
        Me.gpDownload.SuspendLayout()
        CType(Me.dgTerminal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(429, 3)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(3, 347)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(426, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(3, 347)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(3, 347)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(423, 3)
        Me.Panel4.TabIndex = 3
        '
        'btClose
        '
        Me.btClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btClose.Location = New System.Drawing.Point(398, 5)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(24, 23)
        Me.btClose.TabIndex = 20
        Me.btClose.Text = "X"
        Me.btClose.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Goudy Old Style", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(372, 28)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "D o w n l o a d      I n f o r m a t i o n"
        '
        'btnSSR_UserRead
        '
        Me.btnSSR_UserRead.Location = New System.Drawing.Point(512, 363)
        Me.btnSSR_UserRead.Name = "btnSSR_UserRead"
        Me.btnSSR_UserRead.Size = New System.Drawing.Size(88, 25)
        Me.btnSSR_UserRead.TabIndex = 21
        Me.btnSSR_UserRead.Text = "ReadDataToPC"
        Me.btnSSR_UserRead.UseVisualStyleBackColor = True
        Me.btnSSR_UserRead.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'lvSSRUser
        '
        Me.lvSSRUser.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader9, Me.columnHeader10, Me.columnHeader11, Me.columnHeader12, Me.columnHeader13, Me.columnHeader14, Me.columnHeader15, Me.columnHeader16})
        Me.lvSSRUser.GridLines = True
        Me.lvSSRUser.Location = New System.Drawing.Point(6, 351)
        Me.lvSSRUser.Name = "lvSSRUser"
        Me.lvSSRUser.Size = New System.Drawing.Size(500, 115)
        Me.lvSSRUser.TabIndex = 22
        Me.lvSSRUser.UseCompatibleStateImageBehavior = False
        Me.lvSSRUser.View = System.Windows.Forms.View.Details
        Me.lvSSRUser.Visible = False
        '
        'columnHeader9
        '
        Me.columnHeader9.Text = "PIN2"
        Me.columnHeader9.Width = 53
        '
        'columnHeader10
        '
        Me.columnHeader10.Text = "Name"
        Me.columnHeader10.Width = 47
        '
        'columnHeader11
        '
        Me.columnHeader11.Text = "Card"
        Me.columnHeader11.Width = 55
        '
        'columnHeader12
        '
        Me.columnHeader12.Text = "Privilege"
        '
        'columnHeader13
        '
        Me.columnHeader13.Text = "Password"
        Me.columnHeader13.Width = 77
        '
        'columnHeader14
        '
        Me.columnHeader14.Text = "Group"
        Me.columnHeader14.Width = 69
        '
        'columnHeader15
        '
        Me.columnHeader15.Text = "TimeZones"
        Me.columnHeader15.Width = 74
        '
        'columnHeader16
        '
        Me.columnHeader16.Text = "PIN"
        Me.columnHeader16.Width = 68
        '
        'gpDownload
        '
        Me.gpDownload.Controls.Add(Me.Label2)
        Me.gpDownload.Controls.Add(Me.lblSClr)
        Me.gpDownload.Controls.Add(Me.lblSSel)
        Me.gpDownload.Controls.Add(Me.lblDownSts)
        Me.gpDownload.Controls.Add(Me.dgTerminal)
        Me.gpDownload.Controls.Add(Me.rbEmployee)
        Me.gpDownload.Controls.Add(Me.rbLog)
        Me.gpDownload.Location = New System.Drawing.Point(12, 49)
        Me.gpDownload.Name = "gpDownload"
        Me.gpDownload.Size = New System.Drawing.Size(402, 240)
        Me.gpDownload.TabIndex = 23
        Me.gpDownload.TabStop = False
        Me.gpDownload.Text = "Download"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(303, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 16)
        Me.Label2.TabIndex = 53
        Me.Label2.Tag = ""
        Me.Label2.Text = "/"
        '
        'lblSClr
        '
        Me.lblSClr.AutoSize = True
        Me.lblSClr.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSClr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSClr.Location = New System.Drawing.Point(318, 186)
        Me.lblSClr.Name = "lblSClr"
        Me.lblSClr.Size = New System.Drawing.Size(45, 13)
        Me.lblSClr.TabIndex = 52
        Me.lblSClr.Tag = "2"
        Me.lblSClr.Text = "Clear All"
        '
        'lblSSel
        '
        Me.lblSSel.AutoSize = True
        Me.lblSSel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSSel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSSel.Location = New System.Drawing.Point(252, 186)
        Me.lblSSel.Name = "lblSSel"
        Me.lblSSel.Size = New System.Drawing.Size(51, 13)
        Me.lblSSel.TabIndex = 51
        Me.lblSSel.Tag = "2"
        Me.lblSSel.Text = "Select All"
        '
        'lblDownSts
        '
        Me.lblDownSts.AutoSize = True
        Me.lblDownSts.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownSts.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lblDownSts.Location = New System.Drawing.Point(203, 211)
        Me.lblDownSts.Name = "lblDownSts"
        Me.lblDownSts.Size = New System.Drawing.Size(160, 16)
        Me.lblDownSts.TabIndex = 18
        Me.lblDownSts.Text = "No More New Records"
        '
        'dgTerminal
        '
        Me.dgTerminal.AllowUserToAddRows = False
        Me.dgTerminal.AllowUserToDeleteRows = False
        Me.dgTerminal.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgTerminal.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTerminal.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgTerminal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgTerminal.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EmpNo, Me.empName, Me.upEmp, Me.upFing, Me.upPriviliege, Me.upPass, Me.upsts, Me.upDev})
        Me.dgTerminal.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgTerminal.EnableHeadersVisualStyles = False
        Me.dgTerminal.Location = New System.Drawing.Point(12, 48)
        Me.dgTerminal.Name = "dgTerminal"
        Me.dgTerminal.RowHeadersVisible = False
        Me.dgTerminal.RowTemplate.Height = 18
        Me.dgTerminal.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgTerminal.Size = New System.Drawing.Size(351, 135)
        Me.dgTerminal.TabIndex = 3
        '
        'EmpNo
        '
        Me.EmpNo.HeaderText = "Emp_No"
        Me.EmpNo.Name = "EmpNo"
        '
        'empName
        '
        Me.empName.HeaderText = "Name"
        Me.empName.Name = "empName"
        '
        'upEmp
        '
        Me.upEmp.HeaderText = "Select"
        Me.upEmp.Name = "upEmp"
        '
        'upFing
        '
        Me.upFing.HeaderText = "card"
        Me.upFing.Name = "upFing"
        Me.upFing.Visible = False
        '
        'upPriviliege
        '
        Me.upPriviliege.HeaderText = "Priviliege"
        Me.upPriviliege.Name = "upPriviliege"
        Me.upPriviliege.Visible = False
        '
        'upPass
        '
        Me.upPass.HeaderText = "Pass"
        Me.upPass.Name = "upPass"
        Me.upPass.Visible = False
        '
        'upsts
        '
        Me.upsts.HeaderText = "group"
        Me.upsts.Name = "upsts"
        Me.upsts.Visible = False
        '
        'upDev
        '
        Me.upDev.HeaderText = "Timezone"
        Me.upDev.Name = "upDev"
        Me.upDev.Visible = False
        '
        'rbEmployee
        '
        Me.rbEmployee.AutoSize = True
        Me.rbEmployee.Location = New System.Drawing.Point(5, 19)
        Me.rbEmployee.Name = "rbEmployee"
        Me.rbEmployee.Size = New System.Drawing.Size(106, 17)
        Me.rbEmployee.TabIndex = 1
        Me.rbEmployee.TabStop = True
        Me.rbEmployee.Text = "Employee Details"
        Me.rbEmployee.UseVisualStyleBackColor = True
        '
        'rbLog
        '
        Me.rbLog.AutoSize = True
        Me.rbLog.Location = New System.Drawing.Point(5, 210)
        Me.rbLog.Name = "rbLog"
        Me.rbLog.Size = New System.Drawing.Size(69, 17)
        Me.rbLog.TabIndex = 2
        Me.rbLog.TabStop = True
        Me.rbLog.Text = "Log Data"
        Me.rbLog.UseVisualStyleBackColor = True
        '
        'lvSSRAttLog
        '
        Me.lvSSRAttLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader22, Me.columnHeader23, Me.columnHeader24, Me.columnHeader31, Me.columnHeader32, Me.columnHeader33})
        Me.lvSSRAttLog.GridLines = True
        Me.lvSSRAttLog.Location = New System.Drawing.Point(6, 472)
        Me.lvSSRAttLog.Name = "lvSSRAttLog"
        Me.lvSSRAttLog.Size = New System.Drawing.Size(500, 62)
        Me.lvSSRAttLog.TabIndex = 26
        Me.lvSSRAttLog.UseCompatibleStateImageBehavior = False
        Me.lvSSRAttLog.View = System.Windows.Forms.View.Details
        Me.lvSSRAttLog.Visible = False
        '
        'columnHeader22
        '
        Me.columnHeader22.Text = "PIN"
        Me.columnHeader22.Width = 129
        '
        'columnHeader23
        '
        Me.columnHeader23.Text = "Time"
        Me.columnHeader23.Width = 112
        '
        'columnHeader24
        '
        Me.columnHeader24.Text = "DeviceID"
        Me.columnHeader24.Width = 68
        '
        'columnHeader31
        '
        Me.columnHeader31.Text = "Status"
        Me.columnHeader31.Width = 54
        '
        'columnHeader32
        '
        Me.columnHeader32.Text = "Verified"
        Me.columnHeader32.Width = 65
        '
        'columnHeader33
        '
        Me.columnHeader33.Text = "Workcode"
        Me.columnHeader33.Width = 69
        '
        'btnSSRAttLogRead
        '
        Me.btnSSRAttLogRead.Location = New System.Drawing.Point(512, 486)
        Me.btnSSRAttLogRead.Name = "btnSSRAttLogRead"
        Me.btnSSRAttLogRead.Size = New System.Drawing.Size(88, 25)
        Me.btnSSRAttLogRead.TabIndex = 27
        Me.btnSSRAttLogRead.Text = "ReadDataToPC"
        Me.btnSSRAttLogRead.UseVisualStyleBackColor = True
        Me.btnSSRAttLogRead.Visible = False
        '
        'gpOptions
        '
        Me.gpOptions.Controls.Add(Me.btDown)
        Me.gpOptions.Controls.Add(Me.btSave)
        Me.gpOptions.Location = New System.Drawing.Point(12, 295)
        Me.gpOptions.Name = "gpOptions"
        Me.gpOptions.Size = New System.Drawing.Size(402, 46)
        Me.gpOptions.TabIndex = 28
        Me.gpOptions.TabStop = False
        Me.gpOptions.Text = "&Options"
        '
        'btDown
        '
        Me.btDown.Enabled = False
        Me.btDown.Location = New System.Drawing.Point(104, 17)
        Me.btDown.Name = "btDown"
        Me.btDown.Size = New System.Drawing.Size(75, 23)
        Me.btDown.TabIndex = 4
        Me.btDown.Text = "&Download"
        Me.btDown.UseVisualStyleBackColor = True
        '
        'btSave
        '
        Me.btSave.Location = New System.Drawing.Point(199, 17)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(75, 23)
        Me.btSave.TabIndex = 5
        Me.btSave.Text = "&Save"
        Me.btSave.UseVisualStyleBackColor = True
        '
        'bg_downUsr
        '
        Me.bg_downUsr.WorkerReportsProgress = True
        Me.bg_downUsr.WorkerSupportsCancellation = True
        '
        'pLine
        '
        Me.pLine.BackColor = System.Drawing.Color.Olive
        Me.pLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pLine.Location = New System.Drawing.Point(8, 33)
        Me.pLine.Name = "pLine"
        Me.pLine.Size = New System.Drawing.Size(406, 4)
        Me.pLine.TabIndex = 29
        Me.pLine.Tag = "2"
        '
        'Download_User
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.ClientSize = New System.Drawing.Size(429, 350)
        Me.Controls.Add(Me.pLine)
        Me.Controls.Add(Me.gpOptions)
        Me.Controls.Add(Me.btnSSRAttLogRead)
        Me.Controls.Add(Me.lvSSRAttLog)
        Me.Controls.Add(Me.gpDownload)
        Me.Controls.Add(Me.lvSSRUser)
        Me.Controls.Add(Me.btnSSR_UserRead)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Download_User"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Download_User"
        Me.gpDownload.ResumeLayout(False)
        Me.gpDownload.PerformLayout()
        CType(Me.dgTerminal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpOptions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents btnSSR_UserRead As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private WithEvents lvSSRUser As System.Windows.Forms.ListView
    Private WithEvents columnHeader9 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader10 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader11 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader12 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader13 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader14 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader15 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents gpDownload As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblSClr As System.Windows.Forms.Label
    Friend WithEvents lblSSel As System.Windows.Forms.Label
    Friend WithEvents lblDownSts As System.Windows.Forms.Label
    Friend WithEvents dgTerminal As System.Windows.Forms.DataGridView
    Friend WithEvents rbEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents rbLog As System.Windows.Forms.RadioButton
    Private WithEvents lvSSRAttLog As System.Windows.Forms.ListView
    Private WithEvents columnHeader22 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader23 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader24 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader31 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader32 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader33 As System.Windows.Forms.ColumnHeader
    Private WithEvents btnSSRAttLogRead As System.Windows.Forms.Button
    Friend WithEvents gpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents btDown As System.Windows.Forms.Button
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents bg_downUsr As System.ComponentModel.BackgroundWorker
    Friend WithEvents EmpNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents empName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents upEmp As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents upFing As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents upPriviliege As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents upPass As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents upsts As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents upDev As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pLine As System.Windows.Forms.Panel
End Class
