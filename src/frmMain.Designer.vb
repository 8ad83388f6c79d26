Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tpList As System.Windows.Forms.TabPage
    Friend WithEvents tpComplete As System.Windows.Forms.TabPage
    Friend WithEvents tpAdd As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstShop As System.Windows.Forms.ListBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents mnuItem As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuGotItem As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstPurchased As System.Windows.Forms.ListBox
    Friend WithEvents btnDeleteEntireList As System.Windows.Forms.Button
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtItemNotes As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents mnuChoose As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuChoose = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tpList = New System.Windows.Forms.TabPage
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstShop = New System.Windows.Forms.ListBox
        Me.mnuItem = New System.Windows.Forms.ContextMenu
        Me.mnuGotItem = New System.Windows.Forms.MenuItem
        Me.tpComplete = New System.Windows.Forms.TabPage
        Me.btnDeleteEntireList = New System.Windows.Forms.Button
        Me.lstPurchased = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tpAdd = New System.Windows.Forms.TabPage
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.txtItemNotes = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtItem = New System.Windows.Forms.TextBox
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        '
        'mnuFile
        '
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExit, Me.mnuChoose, Me.mnuAbout})
        Me.mnuFile.Text = "File"
        '
        'mnuExit
        '
        Me.mnuExit.Text = "Exit"
        '
        'mnuChoose
        '
        Me.mnuChoose.Text = "Choose List"
        '
        'mnuAbout
        '
        Me.mnuAbout.Text = "About"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tpList)
        Me.tabMain.Controls.Add(Me.tpComplete)
        Me.tabMain.Controls.Add(Me.tpAdd)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(240, 264)
        '
        'tpList
        '
        Me.tpList.Controls.Add(Me.txtNotes)
        Me.tpList.Controls.Add(Me.Label1)
        Me.tpList.Controls.Add(Me.lstShop)
        Me.tpList.Location = New System.Drawing.Point(4, 4)
        Me.tpList.Size = New System.Drawing.Size(232, 238)
        Me.tpList.Text = "List"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(8, 168)
        Me.txtNotes.Multiline = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(216, 64)
        Me.txtNotes.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label1.Location = New System.Drawing.Point(4, 5)
        Me.Label1.Size = New System.Drawing.Size(152, 16)
        Me.Label1.Text = "Shopping List:"
        '
        'lstShop
        '
        Me.lstShop.ContextMenu = Me.mnuItem
        Me.lstShop.Location = New System.Drawing.Point(4, 21)
        Me.lstShop.Size = New System.Drawing.Size(224, 142)
        '
        'mnuItem
        '
        Me.mnuItem.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGotItem})
        '
        'mnuGotItem
        '
        Me.mnuGotItem.Text = "Got Item"
        '
        'tpComplete
        '
        Me.tpComplete.Controls.Add(Me.btnDeleteEntireList)
        Me.tpComplete.Controls.Add(Me.lstPurchased)
        Me.tpComplete.Controls.Add(Me.Label2)
        Me.tpComplete.Location = New System.Drawing.Point(4, 4)
        Me.tpComplete.Size = New System.Drawing.Size(232, 238)
        Me.tpComplete.Text = "Completed"
        '
        'btnDeleteEntireList
        '
        Me.btnDeleteEntireList.Location = New System.Drawing.Point(16, 200)
        Me.btnDeleteEntireList.Size = New System.Drawing.Size(200, 24)
        Me.btnDeleteEntireList.Text = "Delete Shopping List"
        '
        'lstPurchased
        '
        Me.lstPurchased.Location = New System.Drawing.Point(8, 24)
        Me.lstPurchased.Size = New System.Drawing.Size(216, 156)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.Text = "Purchased Items"
        '
        'tpAdd
        '
        Me.tpAdd.Controls.Add(Me.btnClear)
        Me.tpAdd.Controls.Add(Me.btnAdd)
        Me.tpAdd.Controls.Add(Me.txtItemNotes)
        Me.tpAdd.Controls.Add(Me.Label4)
        Me.tpAdd.Controls.Add(Me.Label3)
        Me.tpAdd.Controls.Add(Me.txtItem)
        Me.tpAdd.Location = New System.Drawing.Point(4, 4)
        Me.tpAdd.Size = New System.Drawing.Size(232, 238)
        Me.tpAdd.Text = "Add Items"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(72, 152)
        Me.btnClear.Size = New System.Drawing.Size(72, 24)
        Me.btnClear.Text = "Clear"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(152, 152)
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.Text = "Add"
        '
        'txtItemNotes
        '
        Me.txtItemNotes.Location = New System.Drawing.Point(8, 72)
        Me.txtItemNotes.MaxLength = 255
        Me.txtItemNotes.Multiline = True
        Me.txtItemNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemNotes.Size = New System.Drawing.Size(216, 64)
        Me.txtItemNotes.Text = ""
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.Text = "Notes On Item"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.Text = "Item:"
        '
        'txtItem
        '
        Me.txtItem.Location = New System.Drawing.Point(48, 16)
        Me.txtItem.MaxLength = 50
        Me.txtItem.Size = New System.Drawing.Size(168, 22)
        Me.txtItem.Text = ""
        '
        'frmMain
        '
        Me.Controls.Add(Me.tabMain)
        Me.Menu = Me.mnuMain
        Me.Text = "GroceryDay"

    End Sub

End Class
