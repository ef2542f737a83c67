<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.gpOptions = New System.Windows.Forms.GroupBox
        Me.btCancel = New System.Windows.Forms.Button
        Me.btUpload = New System.Windows.Forms.Button
        Me.dgTerminal = New System.Windows.Forms.DataGridView
        Me.gpDownload = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblSClr = New System.Windows.Forms.Label
        Me.lblSSel = New System.Windows.Forms.Label
        Me.lvSSRUser = New System.Windows.Forms.ListView
        Me.columnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.columnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.columnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.columnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.columnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.columnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.columnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.columnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.btnSSR_UserWrite = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.bg_UploadUsr = New System.ComponentModel.BackgroundWorker
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.btClose = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.pLine = New System.Windows.Forms.Panel
        Me.gpOptions.SuspendLayout()
        CType(Me.dgTerminal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpDownload.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpOptions
        '
        Me.gpOptions.Controls.Add(Me.btCancel)
        Me.gpOptions.Controls.Add(Me.btUpload)
        Me.gpOptions.Location = New System.Drawing.Point(14, 276)
        Me.gpOptions.Name = "gpOptions"
        Me.gpOptions.Size = New System.Drawing.Size(366, 46)
        Me.gpOptions.TabIndex = 6
        Me.gpOptions.TabStop = False
        Me.gpOptions.Text = "&Options"
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(201, 17)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(113, 23)
        Me.btCancel.TabIndex = 6
        Me.btCancel.Text = "&Close"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btUpload
        '
        Me.btUpload.Location = New System.Drawing.Point(66, 17)
        Me.btUpload.Name = "btUpload"
        Me.btUpload.Size = New System.Drawing.Size(113, 23)
        Me.btUpload.TabIndex = 4
        Me.btUpload.Text = "&Upload"
        Me.btUpload.UseVisualStyleBackColor = True
        '
        'dgTerminal
        '
        Me.dgTerminal.AllowUserToAddRows = False
        Me.dgTerminal.AllowUserToDeleteRows = False
        Me.dgTerminal.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgTerminal.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTerminal.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgTerminal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgTerminal.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgTerminal.EnableHeadersVisualStyles = False
        Me.dgTerminal.Location = New System.Drawing.Point(12, 19)
        Me.dgTerminal.Name = "dgTerminal"
        Me.dgTerminal.RowHeadersVisible = False
        Me.dgTerminal.RowTemplate.Height = 18
        Me.dgTerminal.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgTerminal.Size = New System.Drawing.Size(343, 164)
        Me.dgTerminal.TabIndex = 3
        '
        'gpDownload
        '
        Me.gpDownload.Controls.Add(Me.Label2)
        Me.gpDownload.Controls.Add(Me.lblSClr)
        Me.gpDownload.Controls.Add(Me.lblSSel)
        Me.gpDownload.Controls.Add(Me.dgTerminal)
        Me.gpDownload.Location = New System.Drawing.Point(12, 51)
        Me.gpDownload.Name = "gpDownload"
        Me.gpDownload.Size = New System.Drawing.Size(368, 219)
        Me.gpDownload.TabIndex = 5
        Me.gpDownload.TabStop = False
        Me.gpDownload.Text = "Select Data(s)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(292, 185)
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
        Me.lblSClr.Location = New System.Drawing.Point(307, 187)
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
        Me.lblSSel.Location = New System.Drawing.Point(241, 187)
        Me.lblSSel.Name = "lblSSel"
        Me.lblSSel.Size = New System.Drawing.Size(51, 13)
        Me.lblSSel.TabIndex = 51
        Me.lblSSel.Tag = "2"
        Me.lblSSel.Text = "Select All"
        '
        'lvSSRUser
        '
        Me.lvSSRUser.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader9, Me.columnHeader10, Me.columnHeader11, Me.columnHeader12, Me.columnHeader13, Me.columnHeader14, Me.columnHeader15, Me.columnHeader16})
        Me.lvSSRUser.GridLines = True
        Me.lvSSRUser.Location = New System.Drawing.Point(11, 355)
        Me.lvSSRUser.Name = "lvSSRUser"
        Me.lvSSRUser.Size = New System.Drawing.Size(504, 109)
        Me.lvSSRUser.TabIndex = 7
        Me.lvSSRUser.UseCompatibleStateImageBehavior = False
        Me.lvSSRUser.View = System.Windows.Forms.View.Details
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
        'btnSSR_UserWrite
        '
        Me.btnSSR_UserWrite.Location = New System.Drawing.Point(521, 398)
        Me.btnSSR_UserWrite.Name = "btnSSR_UserWrite"
        Me.btnSSR_UserWrite.Size = New System.Drawing.Size(106, 25)
        Me.btnSSR_UserWrite.TabIndex = 13
        Me.btnSSR_UserWrite.Text = "WriteDataToFile"
        Me.btnSSR_UserWrite.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'bg_UploadUsr
        '
        Me.bg_UploadUsr.WorkerReportsProgress = True
        Me.bg_UploadUsr.WorkerSupportsCancellation = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(398, 3)
        Me.Panel1.TabIndex = 14
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(3, 342)
        Me.Panel2.TabIndex = 15
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(395, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(3, 342)
        Me.Panel3.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(3, 342)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(392, 3)
        Me.Panel4.TabIndex = 16
        '
        'btClose
        '
        Me.btClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btClose.Location = New System.Drawing.Point(356, 9)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(24, 23)
        Me.btClose.TabIndex = 22
        Me.btClose.Text = "X"
        Me.btClose.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Goudy Old Style", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(332, 28)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "U p l o a d      I n f o r m a t i o n"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Olive
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Location = New System.Drawing.Point(9, 39)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(381, 4)
        Me.Panel5.TabIndex = 21
        Me.Panel5.Tag = "2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Goudy Old Style", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(332, 28)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "U p l o a d      I n f o r m a t i o n"
        '
        'pLine
        '
        Me.pLine.BackColor = System.Drawing.Color.Olive
        Me.pLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pLine.Location = New System.Drawing.Point(9, 39)
        Me.pLine.Name = "pLine"
        Me.pLine.Size = New System.Drawing.Size(380, 4)
        Me.pLine.TabIndex = 20
        Me.pLine.Tag = "2"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.ClientSize = New System.Drawing.Size(398, 345)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pLine)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnSSR_UserWrite)
        Me.Controls.Add(Me.lvSSRUser)
        Me.Controls.Add(Me.gpOptions)
        Me.Controls.Add(Me.gpDownload)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Upload User"
        Me.gpOptions.ResumeLayout(False)
        CType(Me.dgTerminal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpDownload.ResumeLayout(False)
        Me.gpDownload.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btUpload As System.Windows.Forms.Button
    Friend WithEvents dgTerminal As System.Windows.Forms.DataGridView
    Friend WithEvents gpDownload As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblSClr As System.Windows.Forms.Label
    Friend WithEvents lblSSel As System.Windows.Forms.Label
    Private WithEvents lvSSRUser As System.Windows.Forms.ListView
    Private WithEvents columnHeader9 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader10 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader11 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader12 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader13 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader14 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader15 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader16 As System.Windows.Forms.ColumnHeader
    Private WithEvents btnSSR_UserWrite As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents bg_UploadUsr As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btClose As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pLine As System.Windows.Forms.Panel
End Class
