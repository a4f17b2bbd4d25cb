Partial Class SmartPadForm
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents SmartPadTabControl As System.Windows.Forms.TabControl
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents FileMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents FileNewMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents FileOpenMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents FileCloseMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents EditMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents EditCutMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents EditCopyMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents EditPasteMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MainTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EditDeleteMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents EditUndoMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents EditFontMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents TopicMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents TopicAddMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents TopicChangeMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents TopicDeleteMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents TabPageOne As System.Windows.Forms.TabPage
    Friend WithEvents FileSaveMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarImageList As System.Windows.Forms.ImageList
    Friend WithEvents MainToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents FileOpenToolBarButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents FileSaveToolBarButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents EditCutToolBarButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents EditCopyToolBarButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents EditPasteToolBarButton As System.Windows.Forms.ToolBarButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SmartPadForm))
        Me.SmartPadTabControl = New System.Windows.Forms.TabControl()
        Me.TabPageOne = New System.Windows.Forms.TabPage()
        Me.MainTextBox = New System.Windows.Forms.TextBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.FileMenuItem = New System.Windows.Forms.MenuItem()
        Me.FileNewMenuItem = New System.Windows.Forms.MenuItem()
        Me.FileOpenMenuItem = New System.Windows.Forms.MenuItem()
        Me.FileCloseMenuItem = New System.Windows.Forms.MenuItem()
        Me.FileSaveMenuItem = New System.Windows.Forms.MenuItem()
        Me.EditMenuItem = New System.Windows.Forms.MenuItem()
        Me.EditUndoMenuItem = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.EditCutMenuItem = New System.Windows.Forms.MenuItem()
        Me.EditCopyMenuItem = New System.Windows.Forms.MenuItem()
        Me.EditPasteMenuItem = New System.Windows.Forms.MenuItem()
        Me.EditDeleteMenuItem = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.EditFontMenuItem = New System.Windows.Forms.MenuItem()
        Me.TopicMenuItem = New System.Windows.Forms.MenuItem()
        Me.TopicAddMenuItem = New System.Windows.Forms.MenuItem()
        Me.TopicChangeMenuItem = New System.Windows.Forms.MenuItem()
        Me.TopicDeleteMenuItem = New System.Windows.Forms.MenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.MenuItem()
        Me.ToolBarImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.MainToolBar = New System.Windows.Forms.ToolBar()
        Me.FileOpenToolBarButton = New System.Windows.Forms.ToolBarButton()
        Me.FileSaveToolBarButton = New System.Windows.Forms.ToolBarButton()
        Me.EditCutToolBarButton = New System.Windows.Forms.ToolBarButton()
        Me.EditCopyToolBarButton = New System.Windows.Forms.ToolBarButton()
        Me.EditPasteToolBarButton = New System.Windows.Forms.ToolBarButton()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.SmartPadTabControl.SuspendLayout()
        Me.TabPageOne.SuspendLayout()
        Me.SuspendLayout()
        '
        'SmartPadTabControl
        '
        Me.SmartPadTabControl.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPageOne})
        Me.SmartPadTabControl.Location = New System.Drawing.Point(16, 40)
        Me.SmartPadTabControl.Name = "SmartPadTabControl"
        Me.SmartPadTabControl.SelectedIndex = 0
        Me.SmartPadTabControl.Size = New System.Drawing.Size(544, 328)
        Me.SmartPadTabControl.TabIndex = 99
        '
        'TabPageOne
        '
        Me.TabPageOne.Controls.AddRange(New System.Windows.Forms.Control() {Me.MainTextBox})
        Me.TabPageOne.Location = New System.Drawing.Point(4, 22)
        Me.TabPageOne.Name = "TabPageOne"
        Me.TabPageOne.Size = New System.Drawing.Size(536, 302)
        Me.TabPageOne.TabIndex = 0
        Me.TabPageOne.Text = "One"
        '
        'MainTextBox
        '
        Me.MainTextBox.Location = New System.Drawing.Point(8, 8)
        Me.MainTextBox.Multiline = True
        Me.MainTextBox.Name = "MainTextBox"
        Me.MainTextBox.Size = New System.Drawing.Size(520, 288)
        Me.MainTextBox.TabIndex = 0
        Me.MainTextBox.Text = ""
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileMenuItem, Me.EditMenuItem, Me.TopicMenuItem, Me.HelpMenuItem})
        '
        'FileMenuItem
        '
        Me.FileMenuItem.Index = 0
        Me.FileMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileNewMenuItem, Me.FileOpenMenuItem, Me.FileCloseMenuItem, Me.FileSaveMenuItem})
        Me.FileMenuItem.Text = "File"
        '
        'FileNewMenuItem
        '
        Me.FileNewMenuItem.Index = 0
        Me.FileNewMenuItem.Text = "New"
        '
        'FileOpenMenuItem
        '
        Me.FileOpenMenuItem.Index = 1
        Me.FileOpenMenuItem.Text = "Open"
        '
        'FileCloseMenuItem
        '
        Me.FileCloseMenuItem.Index = 2
        Me.FileCloseMenuItem.Text = "Close"
        '
        'FileSaveMenuItem
        '
        Me.FileSaveMenuItem.Index = 3
        Me.FileSaveMenuItem.Text = "Save"
        '
        'EditMenuItem
        '
        Me.EditMenuItem.Index = 1
        Me.EditMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.EditUndoMenuItem, Me.MenuItem2, Me.EditCutMenuItem, Me.EditCopyMenuItem, Me.EditPasteMenuItem, Me.EditDeleteMenuItem, Me.MenuItem1, Me.EditFontMenuItem})
        Me.EditMenuItem.Text = "Edit"
        '
        'EditUndoMenuItem
        '
        Me.EditUndoMenuItem.Index = 0
        Me.EditUndoMenuItem.Text = "Undo"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'EditCutMenuItem
        '
        Me.EditCutMenuItem.Index = 2
        Me.EditCutMenuItem.Text = "Cut"
        '
        'EditCopyMenuItem
        '
        Me.EditCopyMenuItem.Index = 3
        Me.EditCopyMenuItem.Text = "Copy"
        '
        'EditPasteMenuItem
        '
        Me.EditPasteMenuItem.Index = 4
        Me.EditPasteMenuItem.Text = "Paste"
        '
        'EditDeleteMenuItem
        '
        Me.EditDeleteMenuItem.Index = 5
        Me.EditDeleteMenuItem.Text = "Delete"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "-"
        '
        'EditFontMenuItem
        '
        Me.EditFontMenuItem.Index = 7
        Me.EditFontMenuItem.Text = "Font"
        '
        'TopicMenuItem
        '
        Me.TopicMenuItem.Index = 2
        Me.TopicMenuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.TopicAddMenuItem, Me.TopicChangeMenuItem, Me.TopicDeleteMenuItem})
        Me.TopicMenuItem.Text = "Topic"
        '
        'TopicAddMenuItem
        '
        Me.TopicAddMenuItem.Index = 0
        Me.TopicAddMenuItem.Text = "Add"
        '
        'TopicChangeMenuItem
        '
        Me.TopicChangeMenuItem.Index = 1
        Me.TopicChangeMenuItem.Text = "Change"
        '
        'TopicDeleteMenuItem
        '
        Me.TopicDeleteMenuItem.Index = 2
        Me.TopicDeleteMenuItem.Text = "Delete"
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Index = 3
        Me.HelpMenuItem.Text = "Help"
        '
        'ToolBarImageList
        '
        Me.ToolBarImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ToolBarImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ToolBarImageList.ImageStream = CType(resources.GetObject("ToolBarImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ToolBarImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'MainToolBar
        '
        Me.MainToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.FileOpenToolBarButton, Me.FileSaveToolBarButton, Me.EditCutToolBarButton, Me.EditCopyToolBarButton, Me.EditPasteToolBarButton})
        Me.MainToolBar.DropDownArrows = True
        Me.MainToolBar.ImageList = Me.ToolBarImageList
        Me.MainToolBar.Name = "MainToolBar"
        Me.MainToolBar.ShowToolTips = True
        Me.MainToolBar.Size = New System.Drawing.Size(576, 25)
        Me.MainToolBar.TabIndex = 100
        '
        'FileOpenToolBarButton
        '
        Me.FileOpenToolBarButton.ImageIndex = 0
        Me.FileOpenToolBarButton.ToolTipText = "Open"
        '
        'FileSaveToolBarButton
        '
        Me.FileSaveToolBarButton.ImageIndex = 4
        Me.FileSaveToolBarButton.ToolTipText = "Save"
        '
        'EditCutToolBarButton
        '
        Me.EditCutToolBarButton.ImageIndex = 1
        Me.EditCutToolBarButton.ToolTipText = "Cut"
        '
        'EditCopyToolBarButton
        '
        Me.EditCopyToolBarButton.ImageIndex = 2
        Me.EditCopyToolBarButton.ToolTipText = "Copy"
        '
        'EditPasteToolBarButton
        '
        Me.EditPasteToolBarButton.ImageIndex = 3
        Me.EditPasteToolBarButton.ToolTipText = "Paste"
        '
        'SmartPadForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 377)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.MainToolBar, Me.SmartPadTabControl})
        Me.Menu = Me.MainMenu1
        Me.Name = "SmartPadForm"
        Me.Text = "SmartPad"
        Me.SmartPadTabControl.ResumeLayout(False)
        Me.TabPageOne.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
