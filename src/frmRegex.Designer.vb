Partial Class frmRegex
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtRegex As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkDotAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkExtended As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsensitive As System.Windows.Forms.CheckBox
    Friend WithEvents chkMultiline As System.Windows.Forms.CheckBox
    Friend WithEvents cmdNextMatch As System.Windows.Forms.Button
    Friend WithEvents cmdFirstMatch As System.Windows.Forms.Button
    Friend WithEvents treeMatches As System.Windows.Forms.TreeView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ttDotAll As System.Windows.Forms.ToolTip
    Friend WithEvents ttMultiline As System.Windows.Forms.ToolTip
    Friend WithEvents ttExtended As System.Windows.Forms.ToolTip
    Friend WithEvents ttInsensitive As System.Windows.Forms.ToolTip
    Friend WithEvents cmdReplace As System.Windows.Forms.Button
    Friend WithEvents cmdSplit As System.Windows.Forms.Button
    Friend WithEvents ttRealTime As System.Windows.Forms.ToolTip
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveRegex As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRecallSavedRegex As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRealTimeMatching As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents mnuTimeExecution As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRegex))
        Me.txtRegex = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkExtended = New System.Windows.Forms.CheckBox
        Me.chkDotAll = New System.Windows.Forms.CheckBox
        Me.chkInsensitive = New System.Windows.Forms.CheckBox
        Me.chkMultiline = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdNextMatch = New System.Windows.Forms.Button
        Me.cmdFirstMatch = New System.Windows.Forms.Button
        Me.treeMatches = New System.Windows.Forms.TreeView
        Me.Label4 = New System.Windows.Forms.Label
        Me.ttDotAll = New System.Windows.Forms.ToolTip(Me.components)
        Me.ttMultiline = New System.Windows.Forms.ToolTip(Me.components)
        Me.ttExtended = New System.Windows.Forms.ToolTip(Me.components)
        Me.ttInsensitive = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdReplace = New System.Windows.Forms.Button
        Me.cmdSplit = New System.Windows.Forms.Button
        Me.ttRealTime = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuSaveRegex = New System.Windows.Forms.MenuItem
        Me.mnuRecallSavedRegex = New System.Windows.Forms.MenuItem
        Me.mnuRealTimeMatching = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.mnuTimeExecution = New System.Windows.Forms.MenuItem
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRegex
        '
        Me.txtRegex.HideSelection = False
        Me.txtRegex.Location = New System.Drawing.Point(8, 20)
        Me.txtRegex.MaxLength = 1024
        Me.txtRegex.Multiline = True
        Me.txtRegex.Name = "txtRegex"
        Me.txtRegex.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRegex.Size = New System.Drawing.Size(424, 48)
        Me.txtRegex.TabIndex = 0
        Me.txtRegex.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(284, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Regular Expression:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkExtended)
        Me.GroupBox1.Controls.Add(Me.chkDotAll)
        Me.GroupBox1.Controls.Add(Me.chkInsensitive)
        Me.GroupBox1.Controls.Add(Me.chkMultiline)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 76)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 40)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Match Options"
        '
        'chkExtended
        '
        Me.chkExtended.Location = New System.Drawing.Point(128, 16)
        Me.chkExtended.Name = "chkExtended"
        Me.chkExtended.Size = New System.Drawing.Size(88, 16)
        Me.chkExtended.TabIndex = 2
        Me.chkExtended.Text = "Extended ""x"""
        Me.ttExtended.SetToolTip(Me.chkExtended, "Eliminates whitespace from an expression and enables comments beginning with #")
        '
        'chkDotAll
        '
        Me.chkDotAll.Location = New System.Drawing.Point(300, 16)
        Me.chkDotAll.Name = "chkDotAll"
        Me.chkDotAll.Size = New System.Drawing.Size(120, 16)
        Me.chkDotAll.TabIndex = 4
        Me.chkDotAll.Text = "Dot Matches All ""s"""
        Me.ttDotAll.SetToolTip(Me.chkDotAll, "Whether or not a dot (.) metacharacter matches newlines, as well as all other cha" & _
                "racters")
        '
        'chkInsensitive
        '
        Me.chkInsensitive.AccessibleDescription = ""
        Me.chkInsensitive.Location = New System.Drawing.Point(12, 16)
        Me.chkInsensitive.Name = "chkInsensitive"
        Me.chkInsensitive.Size = New System.Drawing.Size(120, 14)
        Me.chkInsensitive.TabIndex = 1
        Me.chkInsensitive.Text = "Case Insensitive ""i"""
        Me.ttInsensitive.SetToolTip(Me.chkInsensitive, "Set case insensitivity.  Capitals and lowercase wont matter in an expression")
        '
        'chkMultiline
        '
        Me.chkMultiline.Location = New System.Drawing.Point(216, 16)
        Me.chkMultiline.Name = "chkMultiline"
        Me.chkMultiline.Size = New System.Drawing.Size(104, 16)
        Me.chkMultiline.TabIndex = 3
        Me.chkMultiline.Text = "Multiline ""m"""
        Me.ttMultiline.SetToolTip(Me.chkMultiline, "Changes the meaning of ^ and $ so they match the beginning and end of a line, not" & _
                " just a string")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Target String"
        '
        'cmdNextMatch
        '
        Me.cmdNextMatch.Location = New System.Drawing.Point(104, 272)
        Me.cmdNextMatch.Name = "cmdNextMatch"
        Me.cmdNextMatch.Size = New System.Drawing.Size(84, 24)
        Me.cmdNextMatch.TabIndex = 8
        Me.cmdNextMatch.Text = "Next Match"
        '
        'cmdFirstMatch
        '
        Me.cmdFirstMatch.Location = New System.Drawing.Point(8, 272)
        Me.cmdFirstMatch.Name = "cmdFirstMatch"
        Me.cmdFirstMatch.Size = New System.Drawing.Size(84, 24)
        Me.cmdFirstMatch.TabIndex = 7
        Me.cmdFirstMatch.Text = "First Match"
        '
        'treeMatches
        '
        Me.treeMatches.ImageIndex = -1
        Me.treeMatches.Location = New System.Drawing.Point(440, 20)
        Me.treeMatches.Name = "treeMatches"
        Me.treeMatches.SelectedImageIndex = -1
        Me.treeMatches.Size = New System.Drawing.Size(244, 276)
        Me.treeMatches.TabIndex = 13
        Me.treeMatches.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(440, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(180, 12)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Match Data"
        '
        'cmdReplace
        '
        Me.cmdReplace.Location = New System.Drawing.Point(252, 272)
        Me.cmdReplace.Name = "cmdReplace"
        Me.cmdReplace.Size = New System.Drawing.Size(84, 24)
        Me.cmdReplace.TabIndex = 9
        Me.cmdReplace.Text = "Replace"
        '
        'cmdSplit
        '
        Me.cmdSplit.Location = New System.Drawing.Point(348, 272)
        Me.cmdSplit.Name = "cmdSplit"
        Me.cmdSplit.Size = New System.Drawing.Size(84, 24)
        Me.cmdSplit.TabIndex = 10
        Me.cmdSplit.Text = "Split"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuExit})
        Me.mnuFile.Text = "File"
        '
        'mnuNew
        '
        Me.mnuNew.Index = 0
        Me.mnuNew.Text = "New Regex"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 1
        Me.mnuExit.Text = "Exit Program"
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSaveRegex, Me.mnuRecallSavedRegex, Me.mnuRealTimeMatching, Me.mnuTimeExecution})
        Me.mnuEdit.Text = "Edit"
        '
        'mnuSaveRegex
        '
        Me.mnuSaveRegex.Index = 0
        Me.mnuSaveRegex.Text = "Save Regex"
        '
        'mnuRecallSavedRegex
        '
        Me.mnuRecallSavedRegex.Index = 1
        Me.mnuRecallSavedRegex.Text = "Recall Saved Regex"
        '
        'mnuRealTimeMatching
        '
        Me.mnuRealTimeMatching.Checked = True
        Me.mnuRealTimeMatching.Index = 2
        Me.mnuRealTimeMatching.Text = "Real Time Matching"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 2
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbout})
        Me.mnuHelp.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 0
        Me.mnuAbout.Text = "About"
        '
        'txtSubject
        '
        Me.txtSubject.HideSelection = False
        Me.txtSubject.Location = New System.Drawing.Point(8, 140)
        Me.txtSubject.MaxLength = 1048544
        Me.txtSubject.Multiline = True
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSubject.Size = New System.Drawing.Size(424, 128)
        Me.txtSubject.TabIndex = 5
        Me.txtSubject.Text = ""
        '
        'mnuTimeExecution
        '
        Me.mnuTimeExecution.Index = 3
        Me.mnuTimeExecution.Text = "Time Execution"
        '
        'frmRegex
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(692, 299)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.cmdSplit)
        Me.Controls.Add(Me.cmdReplace)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.treeMatches)
        Me.Controls.Add(Me.cmdFirstMatch)
        Me.Controls.Add(Me.cmdNextMatch)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtRegex)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmRegex"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visual RegExps"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
