Partial Public Class frmFileProgress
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
        Me.lblCopying = New System.Windows.Forms.Label
        Me.lblFileName = New System.Windows.Forms.Label
        Me.pbProgress = New System.Windows.Forms.ProgressBar
        Me.btnAbort = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblCopying
        '
        Me.lblCopying.Location = New System.Drawing.Point(8, 12)
        Me.lblCopying.Name = "lblCopying"
        Me.lblCopying.Size = New System.Drawing.Size(56, 16)
        Me.lblCopying.TabIndex = 0
        Me.lblCopying.Text = "Copying:"
        '
        'lblFileName
        '
        Me.lblFileName.Location = New System.Drawing.Point(64, 12)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(240, 16)
        Me.lblFileName.TabIndex = 1
        Me.lblFileName.Text = ""
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(8, 40)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(296, 20)
        Me.pbProgress.TabIndex = 2
        '
        'btnAbort
        '
        Me.btnAbort.Location = New System.Drawing.Point(120, 72)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.TabIndex = 3
        Me.btnAbort.Text = "&Abort"
        '
        'frmFileProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.ClientSize = New System.Drawing.Size(314, 104)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnAbort, Me.pbProgress, Me.lblFileName, Me.lblCopying})
        Me.Name = "frmFileProgress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copying File"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents lblCopying As System.Windows.Forms.Label
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAbort As System.Windows.Forms.Button

End Class
