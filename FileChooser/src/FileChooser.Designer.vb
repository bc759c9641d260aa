Partial Class FileChooser
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ofdChoosenFile As System.Windows.Forms.OpenFileDialog

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents tbFilePath As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tbFilePath = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.ofdChoosenFile = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'tbFilePath
        '
        Me.tbFilePath.BackColor = System.Drawing.Color.White
        Me.tbFilePath.Location = New System.Drawing.Point(8, 6)
        Me.tbFilePath.Name = "tbFilePath"
        Me.tbFilePath.ReadOnly = True
        Me.tbFilePath.Size = New System.Drawing.Size(168, 20)
        Me.tbFilePath.TabIndex = 0
        Me.tbFilePath.Text = ""
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.Location = New System.Drawing.Point(184, 5)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "Bro&wse"
        '
        'ofdChoosenFile
        '
        Me.ofdChoosenFile.Title = "Choose A File"
        '
        'FileChooser
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnBrowse, Me.tbFilePath})
        Me.Name = "FileChooser"
        Me.Size = New System.Drawing.Size(264, 32)
        Me.ResumeLayout(False)

    End Sub

End Class
