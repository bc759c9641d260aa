Partial Public Class InstructionWindow
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbFilename = New System.Windows.Forms.TextBox
        Me.tbStartSize = New System.Windows.Forms.TextBox
        Me.tbEndSize = New System.Windows.Forms.TextBox
        Me.lblFilename = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblEnd = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbGBs = New System.Windows.Forms.RadioButton
        Me.rbMBs = New System.Windows.Forms.RadioButton
        Me.rbKBs = New System.Windows.Forms.RadioButton
        Me.rbBytes = New System.Windows.Forms.RadioButton
        Me.lnkEOF = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbFilename
        '
        Me.tbFilename.Location = New System.Drawing.Point(64, 24)
        Me.tbFilename.Name = "tbFilename"
        Me.tbFilename.Size = New System.Drawing.Size(216, 20)
        Me.tbFilename.TabIndex = 0
        Me.tbFilename.Text = ""
        '
        'tbStartSize
        '
        Me.tbStartSize.Location = New System.Drawing.Point(64, 72)
        Me.tbStartSize.MaxLength = 15
        Me.tbStartSize.Name = "tbStartSize"
        Me.tbStartSize.TabIndex = 1
        Me.tbStartSize.Text = ""
        '
        'tbEndSize
        '
        Me.tbEndSize.Location = New System.Drawing.Point(64, 112)
        Me.tbEndSize.MaxLength = 15
        Me.tbEndSize.Name = "tbEndSize"
        Me.tbEndSize.TabIndex = 2
        Me.tbEndSize.Text = ""
        '
        'lblFilename
        '
        Me.lblFilename.Location = New System.Drawing.Point(8, 26)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(64, 17)
        Me.lblFilename.TabIndex = 3
        Me.lblFilename.Text = "File Name:"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(32, 160)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "&Ok"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(144, 160)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Ca&ncel"
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(8, 72)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(48, 16)
        Me.lblStart.TabIndex = 6
        Me.lblStart.Text = "Start"
        '
        'lblEnd
        '
        Me.lblEnd.Location = New System.Drawing.Point(8, 112)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(40, 23)
        Me.lblEnd.TabIndex = 7
        Me.lblEnd.Text = "End"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbGBs, Me.rbMBs, Me.rbKBs, Me.rbBytes})
        Me.GroupBox1.Location = New System.Drawing.Point(200, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(104, 88)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Size In"
        '
        'rbGBs
        '
        Me.rbGBs.Location = New System.Drawing.Point(8, 64)
        Me.rbGBs.Name = "rbGBs"
        Me.rbGBs.Size = New System.Drawing.Size(80, 16)
        Me.rbGBs.TabIndex = 11
        Me.rbGBs.Text = "&Gbs"
        '
        'rbMBs
        '
        Me.rbMBs.Location = New System.Drawing.Point(8, 48)
        Me.rbMBs.Name = "rbMBs"
        Me.rbMBs.Size = New System.Drawing.Size(80, 16)
        Me.rbMBs.TabIndex = 11
        Me.rbMBs.Text = "&MBs"
        '
        'rbKBs
        '
        Me.rbKBs.Location = New System.Drawing.Point(8, 32)
        Me.rbKBs.Name = "rbKBs"
        Me.rbKBs.Size = New System.Drawing.Size(80, 16)
        Me.rbKBs.TabIndex = 11
        Me.rbKBs.Text = "&KBs"
        '
        'rbBytes
        '
        Me.rbBytes.Checked = True
        Me.rbBytes.Location = New System.Drawing.Point(8, 16)
        Me.rbBytes.Name = "rbBytes"
        Me.rbBytes.Size = New System.Drawing.Size(80, 16)
        Me.rbBytes.TabIndex = 11
        Me.rbBytes.TabStop = True
        Me.rbBytes.Text = "B&ytes"
        '
        'lnkEOF
        '
        Me.lnkEOF.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkEOF.LinkColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(128, Byte), CType(255, Byte))
        Me.lnkEOF.Location = New System.Drawing.Point(168, 112)
        Me.lnkEOF.Name = "lnkEOF"
        Me.lnkEOF.Size = New System.Drawing.Size(32, 16)
        Me.lnkEOF.TabIndex = 9
        Me.lnkEOF.TabStop = True
        Me.lnkEOF.Text = "EOF"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 200)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "TIP: Sizes specified in Bytes are the most accurate"
        '
        'InstructionWindow
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(314, 224)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.tbFilename, Me.lnkEOF, Me.GroupBox1, Me.lblEnd, Me.lblStart, Me.btnCancel, Me.btnOk, Me.lblFilename, Me.tbEndSize, Me.tbStartSize})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InstructionWindow"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter the following details"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tbFilename As System.Windows.Forms.TextBox
    Friend WithEvents tbStartSize As System.Windows.Forms.TextBox
    Friend WithEvents tbEndSize As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lnkEOF As System.Windows.Forms.LinkLabel
    Friend WithEvents rbBytes As System.Windows.Forms.RadioButton
    Friend WithEvents rbMBs As System.Windows.Forms.RadioButton
    Friend WithEvents rbGBs As System.Windows.Forms.RadioButton
    Friend WithEvents rbKBs As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
