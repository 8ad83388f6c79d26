' Runs a shopping-list window over a shared database connection from modDB. On load it checks the
' database, shows the list chooser, and fills both list boxes only if a list was picked
' (gintCurList above zero). LoadShoppingList also fills three arrays that line up with the list
' box rows, so any handler using SelectedIndex relies on the last reload. Adding an item or
' marking one bought writes to the database and then reloads.
Imports GroceryDay.modDB
Imports System.Data.SqlServerCe

Public Class frmMain

    Public Shared Sub Main()
        Application.Run(New frmMain)

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Position i in itemid and noteItems matches row i of lstShop, and position i in boughtId
    ''' matches row i of lstPurchased.
    ''' </summary>
    Dim itemid() As Integer
    Dim boughtId() As Integer
    Dim noteItems() As String
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' clean up and end app
        Application.Exit()


    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' clear controls
        txtItemNotes.Text = ""
        txtItem.Text = ""

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Chooseform As frmChoose
        modDB.CheckForDB()
        Chooseform = New frmChoose

        Chooseform.ShowDialog()
        ' A value of zero or less means no list was chosen in the dialog, so the boxes keep their
        ' previous contents.
        If modDB.gintCurList > 0 Then
            ' we are not quiting
            LoadShoppingList()
        End If


    End Sub
    Private Sub LoadShoppingList()
        Dim cmd As SqlCeCommand
        Dim Reader As SqlCeDataReader
        Dim count As Integer
        Dim purchasedCount As Integer
        Dim noteCount As Integer

        ' load shop tab
        lstShop.Items.Clear()
        lstPurchased.Items.Clear()
        txtNotes.Text = ""
        purchasedCount = 0
        count = 0
        noteCount = 0
        cmd = New SqlCeCommand
        ' Shrinking each array to one slot drops ids from the previously loaded list before the
        ' rows are refilled.
        ReDim itemid(0)
        ReDim boughtId(0)
        ReDim noteItems(0)
        cmd.CommandText = "Select * from groceries where list_id = " & CStr(modDB.gintCurList)
        cmd.Connection = modDB.groceryDB
        ' The shared connection stays open only while the reader runs and is closed at the end, so
        ' other handlers can open it again.
        modDB.groceryDB.Open()
        Reader = cmd.ExecuteReader
        While Reader.Read
            ' Only a purchased value of 1 counts as bought; any other value puts the row on the
            ' shop list.
            If Reader("purchased") = 1 Then
                purchasedCount = purchasedCount + 1
                ' Each array is kept one slot longer than its count. After two unpurchased rows,
                ' itemid has slots 0 to 2, with 0 and 1 filled to match the two lstShop rows.
                ReDim Preserve boughtId(purchasedCount)
                lstPurchased.Items.Add(Reader("item").ToString.Trim)
                boughtId(purchasedCount - 1) = CType(Reader("id"), Integer)
            Else
                count = count + 1
                noteCount = noteCount + 1
                ReDim Preserve itemid(count)
                ReDim Preserve noteItems(noteCount)
                lstShop.Items.Add(Reader("item").ToString.Trim)
                itemid(count - 1) = CType(Reader("id"), Integer)
                noteItems(noteCount - 1) = Reader("notes").ToString.Trim
            End If

        End While
        Reader = Nothing
        cmd = Nothing
        modDB.groceryDB.Close()

    End Sub

    Private Sub mnuChoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChoose.Click
        Dim ChooseForm As frmChoose = New frmChoose
        ChooseForm.ShowDialog()
        If modDB.gintCurList > 0 Then
            ' we are not quiting
            LoadShoppingList()
        End If

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Blank item text, or no chosen list, ends the click without writing anything.
        If txtItem.Text.Trim = "" Or gintCurList < 1 Then
            Exit Sub
        End If
        ' Single quotes in both boxes are swapped for backticks before the text is passed on.
        txtItem.Text = Replace(txtItem.Text, "'", "`")
        txtItemNotes.Text = Replace(txtItemNotes.Text, "'", "`")
        AddItemToList(txtItem.Text.Trim, txtItemNotes.Text.Trim)

        txtItemNotes.Text = ""
        txtItem.Text = ""
        txtNotes.Text = ""
        LoadShoppingList()
    End Sub

    Private Sub mnuGotItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGotItem.Click
        Dim SQL As String
        Dim cmd As SqlCeCommand


        If lstShop.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' The selected row index is turned into the database id through itemid, which only works
        ' if the list has not changed since the last reload.
        SQL = "update groceries set purchased = 1 where id =" & CStr(itemid(lstShop.SelectedIndex))
        cmd = New SqlCeCommand
        cmd.CommandType = CommandType.Text
        cmd.Connection = groceryDB
        groceryDB.Open()
        cmd.CommandText = SQL
        cmd.ExecuteNonQuery()

        cmd = Nothing
        groceryDB.Close()
        ' Reloading moves the item from lstShop to lstPurchased and rebuilds the arrays to match.
        LoadShoppingList()

    End Sub

    Private Sub lstShop_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstShop.SelectedIndexChanged
        If lstShop.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' Notes are shown from the array filled at load time, not read again from the database.
        txtNotes.Text = noteItems(lstShop.SelectedIndex)
    End Sub

    Private Sub btnDeleteEntireList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteEntireList.Click
        Dim results As Integer
        results = MsgBox("This action delletes the entire shopping list from the database and exits. Are you sure you want to do this?", MsgBoxStyle.YesNo, "Delete List?")

        ' Nothing is deleted unless the user answers Yes.
        If results = MsgBoxResult.Yes Then
            DeleteShoppingList()

        End If
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim aboutBox As New frmAbout
        aboutBox.ShowDialog()

    End Sub

End Class
