Partial Class frmMainSplitWin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        If Not (saveProg Is Nothing) Then
            saveProg.Close()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents tabSplitter As System.Windows.Forms.TabPage
    Friend WithEvents gbOptions As System.Windows.Forms.GroupBox
    Friend WithEvents tabJoiner As System.Windows.Forms.TabPage
    Friend WithEvents gbSaveTo As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents fbSaveTo As FileChooser.FileChooser
    Friend WithEvents mmFilemenu As System.Windows.Forms.MenuItem
    Friend WithEvents dgSaveTo As System.Windows.Forms.DataGrid
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnSvAdd As System.Windows.Forms.Button
    Friend WithEvents btnSvDelete As System.Windows.Forms.Button
    Friend WithEvents lnkSplitEqually As System.Windows.Forms.LinkLabel
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnJoin As System.Windows.Forms.Button
    Friend WithEvents lnkSplitTo As System.Windows.Forms.LinkLabel
    Friend WithEvents mmAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mmExit As System.Windows.Forms.MenuItem
    Friend WithEvents TbCtrlFileSplitter As System.Windows.Forms.TabControl
    Friend WithEvents mmHelpMenu As System.Windows.Forms.MenuItem
    Friend WithEvents grpBxSplitFile As System.Windows.Forms.GroupBox
    Friend WithEvents mmKill As System.Windows.Forms.MenuItem
    Friend WithEvents cbPreserve As System.Windows.Forms.CheckBox
    Friend WithEvents mmContactMe As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents mmMainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents dgFileOptions As System.Windows.Forms.DataGrid
    Friend WithEvents btnSplit As System.Windows.Forms.Button
    Friend WithEvents fileBrowser As FileChooser.FileChooser
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainSplitWin))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.fileBrowser = New FileChooser.FileChooser()
        Me.mmMainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mmContactMe = New System.Windows.Forms.MenuItem()
        Me.mmKill = New System.Windows.Forms.MenuItem()
        Me.grpBxSplitFile = New System.Windows.Forms.GroupBox()
        Me.mmHelpMenu = New System.Windows.Forms.MenuItem()
        Me.mmExit = New System.Windows.Forms.MenuItem()
        Me.mmAbout = New System.Windows.Forms.MenuItem()
        Me.btnJoin = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.btnMoveDown = New System.Windows.Forms.Button()
        Me.btnSvDelete = New System.Windows.Forms.Button()
        Me.btnSvAdd = New System.Windows.Forms.Button()
        Me.TbCtrlFileSplitter = New System.Windows.Forms.TabControl()
        Me.tabSplitter = New System.Windows.Forms.TabPage()
        Me.gbOptions = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnModify = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.dgFileOptions = New System.Windows.Forms.DataGrid()
        Me.btnSplit = New System.Windows.Forms.Button()
        Me.cbPreserve = New System.Windows.Forms.CheckBox()
        Me.lnkSplitTo = New System.Windows.Forms.LinkLabel()
        Me.lnkSplitEqually = New System.Windows.Forms.LinkLabel()
        Me.tabJoiner = New System.Windows.Forms.TabPage()
        Me.gbSaveTo = New System.Windows.Forms.GroupBox()
        Me.dgSaveTo = New System.Windows.Forms.DataGrid()
        Me.fbSaveTo = New FileChooser.FileChooser()
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.mmFilemenu = New System.Windows.Forms.MenuItem()
        Me.grpBxSplitFile.SuspendLayout()
        Me.TbCtrlFileSplitter.SuspendLayout()
        Me.tabSplitter.SuspendLayout()
        Me.gbOptions.SuspendLayout()
        CType(Me.dgFileOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabJoiner.SuspendLayout()
        Me.gbSaveTo.SuspendLayout()
        CType(Me.dgSaveTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        resources.ApplyResources(Me.StatusBar1, "StatusBar1")
        Me.StatusBar1.Name = "StatusBar1"
        '
        'fileBrowser
        '
        resources.ApplyResources(Me.fileBrowser, "fileBrowser")
        Me.fileBrowser.Filter = "All Files (*.*) |*.*"
        Me.fileBrowser.Name = "fileBrowser"
        '
        'mmMainMenu
        '
        Me.mmMainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem1, Me.mmKill, Me.mmFilemenu, Me.mmHelpMenu})
        '
        'MenuItem2
        '
        resources.ApplyResources(Me.MenuItem2, "MenuItem2")
        Me.MenuItem2.Index = 0
        '
        'MenuItem1
        '
        resources.ApplyResources(Me.MenuItem1, "MenuItem1")
        Me.MenuItem1.Index = 1
        '
        'mmContactMe
        '
        resources.ApplyResources(Me.mmContactMe, "mmContactMe")
        Me.mmContactMe.Index = 1
        '
        'mmKill
        '
        resources.ApplyResources(Me.mmKill, "mmKill")
        Me.mmKill.Index = 2
        '
        'grpBxSplitFile
        '
        Me.grpBxSplitFile.Controls.Add(Me.fileBrowser)
        resources.ApplyResources(Me.grpBxSplitFile, "grpBxSplitFile")
        Me.grpBxSplitFile.Name = "grpBxSplitFile"
        Me.grpBxSplitFile.TabStop = False
        '
        'mmHelpMenu
        '
        Me.mmHelpMenu.Index = 4
        Me.mmHelpMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mmContactMe, Me.mmExit, Me.mmAbout})
        resources.ApplyResources(Me.mmHelpMenu, "mmHelpMenu")
        '
        'mmExit
        '
        Me.mmExit.Index = 1
        resources.ApplyResources(Me.mmExit, "mmExit")
        '
        'mmAbout
        '
        Me.mmAbout.Index = 2
        resources.ApplyResources(Me.mmAbout, "mmAbout")
        '
        'btnJoin
        '
        resources.ApplyResources(Me.btnJoin, "btnJoin")
        Me.btnJoin.Name = "btnJoin"
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        '
        'btnMoveDown
        '
        resources.ApplyResources(Me.btnMoveDown, "btnMoveDown")
        Me.btnMoveDown.Name = "btnMoveDown"
        '
        'btnSvDelete
        '
        resources.ApplyResources(Me.btnSvDelete, "btnSvDelete")
        Me.btnSvDelete.Name = "btnSvDelete"
        '
        'btnSvAdd
        '
        resources.ApplyResources(Me.btnSvAdd, "btnSvAdd")
        Me.btnSvAdd.Name = "btnSvAdd"
        '
        'TbCtrlFileSplitter
        '
        Me.TbCtrlFileSplitter.Controls.Add(Me.tabSplitter)
        Me.TbCtrlFileSplitter.Controls.Add(Me.tabJoiner)
        resources.ApplyResources(Me.TbCtrlFileSplitter, "TbCtrlFileSplitter")
        Me.TbCtrlFileSplitter.Name = "TbCtrlFileSplitter"
        Me.TbCtrlFileSplitter.SelectedIndex = 0
        '
        'tabSplitter
        '
        Me.tabSplitter.Controls.Add(Me.gbOptions)
        resources.ApplyResources(Me.tabSplitter, "tabSplitter")
        Me.tabSplitter.Name = "tabSplitter"
        '
        'gbOptions
        '
        Me.gbOptions.Controls.Add(Me.btnRemove)
        Me.gbOptions.Controls.Add(Me.btnModify)
        Me.gbOptions.Controls.Add(Me.btnAdd)
        Me.gbOptions.Controls.Add(Me.dgFileOptions)
        Me.gbOptions.Controls.Add(Me.btnSplit)
        Me.gbOptions.Controls.Add(Me.cbPreserve)
        Me.gbOptions.Controls.Add(Me.lnkSplitTo)
        Me.gbOptions.Controls.Add(Me.lnkSplitEqually)
        resources.ApplyResources(Me.gbOptions, "gbOptions")
        Me.gbOptions.Name = "gbOptions"
        Me.gbOptions.TabStop = False
        '
        'btnRemove
        '
        resources.ApplyResources(Me.btnRemove, "btnRemove")
        Me.btnRemove.Name = "btnRemove"
        '
        'btnModify
        '
        resources.ApplyResources(Me.btnModify, "btnModify")
        Me.btnModify.Name = "btnModify"
        '
        'btnAdd
        '
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.Name = "btnAdd"
        '
        'dgFileOptions
        '
        Me.dgFileOptions.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.dgFileOptions, "dgFileOptions")
        Me.dgFileOptions.DataMember = ""
        Me.dgFileOptions.Name = "dgFileOptions"
        '
        'btnSplit
        '
        resources.ApplyResources(Me.btnSplit, "btnSplit")
        Me.btnSplit.Name = "btnSplit"
        '
        'cbPreserve
        '
        resources.ApplyResources(Me.cbPreserve, "cbPreserve")
        Me.cbPreserve.Name = "cbPreserve"
        '
        'lnkSplitTo
        '
        resources.ApplyResources(Me.lnkSplitTo, "lnkSplitTo")
        Me.lnkSplitTo.Name = "lnkSplitTo"
        '
        'lnkSplitEqually
        '
        resources.ApplyResources(Me.lnkSplitEqually, "lnkSplitEqually")
        Me.lnkSplitEqually.Name = "lnkSplitEqually"
        Me.lnkSplitEqually.TabStop = True
        '
        'tabJoiner
        '
        Me.tabJoiner.Controls.Add(Me.gbSaveTo)
        resources.ApplyResources(Me.tabJoiner, "tabJoiner")
        Me.tabJoiner.Name = "tabJoiner"
        '
        'gbSaveTo
        '
        Me.gbSaveTo.Controls.Add(Me.dgSaveTo)
        Me.gbSaveTo.Controls.Add(Me.fbSaveTo)
        Me.gbSaveTo.Controls.Add(Me.btnMoveUp)
        Me.gbSaveTo.Controls.Add(Me.btnMoveDown)
        Me.gbSaveTo.Controls.Add(Me.btnSvDelete)
        Me.gbSaveTo.Controls.Add(Me.btnSvAdd)
        Me.gbSaveTo.Controls.Add(Me.btnJoin)
        resources.ApplyResources(Me.gbSaveTo, "gbSaveTo")
        Me.gbSaveTo.Name = "gbSaveTo"
        Me.gbSaveTo.TabStop = False
        '
        'dgSaveTo
        '
        Me.dgSaveTo.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.dgSaveTo, "dgSaveTo")
        Me.dgSaveTo.DataMember = ""
        Me.dgSaveTo.Name = "dgSaveTo"
        '
        'fbSaveTo
        '
        resources.ApplyResources(Me.fbSaveTo, "fbSaveTo")
        Me.fbSaveTo.Description = "Files with any extension"
        Me.fbSaveTo.Filter = "All Files (*.*) |*.*"
        Me.fbSaveTo.Name = "fbSaveTo"
        '
        'btnMoveUp
        '
        resources.ApplyResources(Me.btnMoveUp, "btnMoveUp")
        Me.btnMoveUp.Name = "btnMoveUp"
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'mmFilemenu
        '
        Me.mmFilemenu.Index = 3
        resources.ApplyResources(Me.mmFilemenu, "mmFilemenu")
        '
        'frmMainSplitWin
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.TbCtrlFileSplitter)
        Me.Controls.Add(Me.grpBxSplitFile)
        Me.Controls.Add(Me.StatusBar1)
        Me.Menu = Me.mmMainMenu
        Me.Name = "frmMainSplitWin"
        Me.grpBxSplitFile.ResumeLayout(False)
        Me.TbCtrlFileSplitter.ResumeLayout(False)
        Me.tabSplitter.ResumeLayout(False)
        Me.gbOptions.ResumeLayout(False)
        CType(Me.dgFileOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabJoiner.ResumeLayout(False)
        Me.gbSaveTo.ResumeLayout(False)
        CType(Me.dgSaveTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
