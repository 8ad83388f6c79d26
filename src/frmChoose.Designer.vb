<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChoose
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstExisting As System.Windows.Forms.ListBox
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstExisting = New System.Windows.Forms.ListBox
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.Text = "Existing Lists"
        '
        'lstExisting
        '
        Me.lstExisting.Location = New System.Drawing.Point(8, 24)
        Me.lstExisting.Size = New System.Drawing.Size(184, 114)
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(112, 152)
        Me.btnOpen.Size = New System.Drawing.Size(72, 24)
        Me.btnOpen.Text = "Open"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(32, 152)
        Me.btnNew.Size = New System.Drawing.Size(72, 24)
        Me.btnNew.Text = "New"
        '
        'frmChoose
        '
        Me.ClientSize = New System.Drawing.Size(202, 191)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.lstExisting)
        Me.Controls.Add(Me.Label1)
        Me.Text = "Choose..."

    End Sub

End Class
