Imports System.Data.SqlServerCe

' One test for each job of ../shared/JOBS.md, through the program's own forms and modDB.
' They share modDB's globals and one database file, so they run one at a time, each on a new file.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance for each test, so the constructor gives every test an empty start
''' and Dispose clears up after it, even when the test fails.
''' </summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' Every timer is kept so that Dispose can free it, including one whose dialog never appeared.
    ''' </summary>
    Private ReadOnly timers As New List(Of Timer)
    ''' <summary>
    ''' The file that CheckForDB looks for beside the program; deleting it makes the next CheckForDB
    ''' create empty tables.
    ''' </summary>
    Private ReadOnly dbFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "GroceryDay.sdf")

    Public Sub New()
        ' File.Delete does not throw when the file is absent, so the first test runs as well.
        IO.File.Delete(dbFile)
        ' Module globals outlive a test instance; lastid needs no reset because Store sets it
        ' before each insert.
        gintCurList = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timers.ForEach(Sub(t) t.Dispose())
        ' ToArray copies the collection first, because disposing a form removes it from
        ' Application.OpenForms during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            f.Dispose()
        Next
        ' Lets messages queued by the closing forms run before the next test starts.
        Application.DoEvents()
    End Sub

    ' Answers the next modal dialog once it shows, as a user would; one that the answer left open
    ' is closed, so that a broken job fails its test instead of hanging it.
    Private Sub WhenShown(ByVal answer As Action(Of Form))
        ' Polls every 50 ms; a modal dialog runs its own message loop, and that loop still fires
        ' these ticks.
        Dim tmr As New Timer With {.Interval = 50}
        timers.Add(tmr)
        AddHandler tmr.Tick, Sub()
                                 ' The newest open form is the candidate; frmMain itself is shown
                                 ' without ShowDialog, so it is never Modal and the timer keeps
                                 ' waiting.
                                 Dim dlg As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                 If dlg.Modal Then
                                     ' Stopped before answering, so a dialog that the answer opens
                                     ' is left for a WhenShown armed just before it, not this one.
                                     tmr.Stop()
                                     answer(dlg)
                                     ' Close does nothing more if the answer already closed the
                                     ' dialog.
                                     dlg.Close()
                                 End If
                             End Sub
        tmr.Start()
    End Sub

    ' Types into the dialog's text box, if it has one, and clicks the button with that caption.
    Private Shared Sub Press(ByVal dlg As Form, ByVal caption As String, Optional ByVal typed As String = "")
        ' Only direct children are searched; every text box gets typed, so a plain button press
        ' leaves them empty.
        For Each c As Control In dlg.Controls
            If TypeOf c Is TextBox Then c.Text = typed
        Next
        ' First throws when no button has the caption, which fails the test at once.
        dlg.Controls.OfType(Of Button).First(Function(b) b.Text = caption).PerformClick()
    End Sub

    ' Starts the program as frmMain.Main does; choose answers its "Choose..." dialog.
    Private Function Start(ByVal choose As Action(Of frmChoose)) As frmMain
        Dim main As New frmMain
        ' Armed before Show, since a modal dialog opened while showing would not hand control back
        ' until it closes.
        WhenShown(Sub(dlg) choose(CType(dlg, frmChoose)))
        main.Show()
        Return main
    End Function

    Private Shared Sub OpenFirst(ByVal choose As frmChoose)
        ' Index 0 is the first list the dialog loaded; the tests store it first.
        choose.lstExisting.SelectedIndex = 0
        choose.btnOpen.PerformClick()
    End Sub

    ' Stores a list and its items through modDB, as New and Add do.
    Private Shared Sub Store(ByVal id As Integer, ByVal name As String, ByVal ParamArray items() As String)
        ' Also sets groceryDB, which Rows needs even when the program was never started.
        CheckForDB()
        ' AddListName inserts lastid + 1, so Store(5, "Older", "Milk") sets lastid to 4 and stores
        ' list 5, with item Milk, notes "Milk notes" and purchased 0.
        lastid = id - 1
        AddListName(name)
        gintCurList = id
        For Each item As String In items
            AddItemToList(item, item & " notes")
        Next
        ' Leaves no list current, as at a fresh program start.
        gintCurList = 0
    End Sub

    ' Runs SQL on the program's database; each row read is its column r and a ";".
    Private Shared Function Rows(ByVal SQL As String, ByVal ParamArray values() As Object) As String
        ' || concatenates in SQLite, so each query builds its single column r, e.g. rows Milk and
        ' Eggs give "Milk;Eggs;". An update also runs through here and reads no rows, so it
        ' returns "".
        Dim cmd As SqlCeCommand = NewCommand(SQL, values)
        groceryDB.Open()
        Dim reader As SqlCeDataReader = cmd.ExecuteReader()
        Dim result As String = ""
        While reader.Read()
            result &= reader("r").ToString() & ";"
        End While
        groceryDB.Close()
        Return result
    End Function

    Private Shared Function Names(ByVal list As ListBox) As String
        ' Items joined with commas; an empty list gives "".
        Return String.Join(",", list.Items.Cast(Of String))
    End Function

    <Fact>
    Public Sub Start_CreatesTheDatabaseAndALaterStartKeepsIt()
        Dim openEnabled As Boolean = True
        Start(Sub(choose)
                  openEnabled = choose.btnOpen.Enabled
                  choose.Close()
              End Sub)
        ' With no lists stored, Open is expected to be disabled.
        Assert.False(openEnabled)
        Assert.Equal("", Rows("select list_id || list_name as r from lists"))
        Assert.Equal("", Rows("select id || list_id || item || notes || purchased as r from groceries"))

        Store(1, "Weekly", "Milk")
        Dim listed As String = ""
        Start(Sub(choose)
                  openEnabled = choose.btnOpen.Enabled
                  listed = Names(choose.lstExisting)
                  choose.Close()
              End Sub)
        Assert.True(openEnabled)
        Assert.Equal("Weekly", listed)
        Assert.Equal("Milk;", Rows("select item as r from groceries"))
    End Sub

    <Fact>
    Public Sub NewList_IsStoredUnderTheLargestIdPlusOneAndBecomesCurrent()
        Store(2, "Old")
        Store(5, "Older", "Milk")
        Dim main As frmMain = Start(Sub(choose)
                                        WhenShown(Sub(box) Press(box, "OK", "Weekly"))
                                        choose.btnNew.PerformClick()
                                    End Sub)
        Assert.Equal(6, gintCurList)
        Assert.Equal("6 Weekly;", Rows("select list_id || ' ' || list_name as r from lists where list_id = 6"))
        Assert.Equal("", Names(main.lstShop))
    End Sub

    <Fact>
    Public Sub BlankNamesAndItemsAndNoCurrentList_AddNothing()
        Dim stillOpen As Boolean = False
        Dim main As frmMain = Start(Sub(choose)
                                        WhenShown(Sub(box) Press(box, "Cancel"))
                                        choose.btnNew.PerformClick()
                                        WhenShown(Sub(box) Press(box, "OK", "   "))
                                        choose.btnNew.PerformClick()
                                        stillOpen = choose.Visible
                                        choose.Close()
                                    End Sub)
        Assert.True(stillOpen)
        Assert.Equal("", Rows("select list_name as r from lists"))

        main.tabMain.SelectedTab = main.tpAdd
        main.txtItem.Text = "Milk"
        ' Pressed while gintCurList is still 0, so there is no list to add to.
        main.btnAdd.PerformClick()
        Store(1, "Weekly")
        ' Store reset gintCurList to 0, so it is set again to test a blank item on a real list.
        gintCurList = 1
        main.txtItem.Text = "  "
        main.btnAdd.PerformClick()
        Assert.Equal("", Rows("select item as r from groceries"))
    End Sub

    <Fact>
    Public Sub OpenList_FillsListAndCompletedWithItsOwnItems()
        Store(1, "Weekly", "Milk", "Eggs")
        Store(2, "Other", "Bread")
        Rows("update groceries set purchased = 1 where item = @p0", "Eggs")
        Dim stillOpen As Boolean = False
        Dim main As frmMain = Start(Sub(choose)
                                        choose.btnOpen.PerformClick()
                                        ' Open with nothing selected is expected to keep the
                                        ' dialog up and choose no list.
                                        stillOpen = choose.Visible And gintCurList = 0
                                        OpenFirst(choose)
                                    End Sub)
        Assert.True(stillOpen)
        Assert.Equal("Milk", Names(main.lstShop))
        Assert.Equal("Eggs", Names(main.lstPurchased))
    End Sub

    <Fact>
    Public Sub AddItem_StoresItNotBoughtWithApostrophesAsBackticks()
        Store(1, "Weekly")
        Dim main As frmMain = Start(AddressOf OpenFirst)
        main.tabMain.SelectedTab = main.tpAdd
        main.txtItem.Text = "Jo's tea"
        main.txtItemNotes.Text = "green"
        main.btnAdd.PerformClick()
        Assert.Equal("1|Jo`s tea|green|0;", Rows("select list_id || '|' || item || '|' || notes || '|' || purchased as r from groceries"))
        Assert.Equal("Jo`s tea", Names(main.lstShop))
        Assert.Equal("", main.txtItem.Text)
    End Sub

    <Fact>
    Public Sub Clear_EmptiesItemAndNotes()
        ' Clear is tried with no list open, since it only touches the two text boxes.
        Dim main As frmMain = Start(Sub(choose) choose.Close())
        main.tabMain.SelectedTab = main.tpAdd
        main.txtItem.Text = "Milk"
        main.txtItemNotes.Text = "2 litres"
        main.btnClear.PerformClick()
        Assert.Equal("", main.txtItem.Text & main.txtItemNotes.Text)
    End Sub

    <Fact>
    Public Sub PickingAnItem_ShowsItsNotes()
        Store(1, "Weekly", "Milk", "Eggs")
        Dim main As frmMain = Start(AddressOf OpenFirst)
        ' Index 1 is Eggs; its notes come from Store as "Eggs notes".
        main.lstShop.SelectedIndex = 1
        Assert.Equal("Eggs notes", main.txtNotes.Text)
    End Sub

    <Fact>
    Public Sub GotItem_StoresItBoughtAndMovesItToCompleted()
        Store(1, "Weekly", "Milk", "Eggs")
        Dim main As frmMain = Start(AddressOf OpenFirst)
        main.lstShop.SelectedIndex = 1
        main.mnuGotItem.PerformClick()
        Assert.Equal("Milk", Names(main.lstShop))
        Assert.Equal("Eggs", Names(main.lstPurchased))
        ' Only Eggs changes to 1; Milk stays 0.
        Assert.Equal("Milk0;Eggs1;", Rows("select item || purchased as r from groceries"))
    End Sub

    <Fact>
    Public Sub DeleteList_NoKeepsItAndYesRemovesItWithItsItemsAndExits()
        Store(1, "Weekly", "Milk")
        Store(2, "Other", "Bread")
        Dim main As frmMain = Start(AddressOf OpenFirst)
        main.tabMain.SelectedTab = main.tpComplete
        WhenShown(Sub(box) Press(box, "No"))
        main.btnDeleteEntireList.PerformClick()
        Assert.Equal("Weekly;Other;", Rows("select list_name as r from lists"))
        Assert.Equal("Milk;Bread;", Rows("select item as r from groceries"))
        Assert.True(main.Visible)

        WhenShown(Sub(box) Press(box, "Yes"))
        main.btnDeleteEntireList.PerformClick()
        Assert.Equal("Other;", Rows("select list_name as r from lists"))
        Assert.Equal("Bread;", Rows("select item as r from groceries"))
        ' DeleteShoppingList ends with Application.Exit, which closes frmMain.
        Assert.False(main.Visible)
    End Sub

    <Fact>
    Public Sub ChooseList_LoadsThePickedListAndClosingKeepsTheLoadedOne()
        Store(1, "Weekly", "Milk")
        Store(2, "Other", "Bread")
        Dim main As frmMain = Start(AddressOf OpenFirst)
        WhenShown(Sub(choose) choose.Close())
        main.mnuChoose.PerformClick()
        Assert.Equal("Milk", Names(main.lstShop))

        WhenShown(Sub(choose)
                      ' WhenShown hands over a plain Form, so it is cast to reach the dialog's
                      ' controls.
                      CType(choose, frmChoose).lstExisting.SelectedIndex = 1
                      CType(choose, frmChoose).btnOpen.PerformClick()
                  End Sub)
        main.mnuChoose.PerformClick()
        Assert.Equal("Bread", Names(main.lstShop))
    End Sub

    <Fact>
    Public Sub About_NamesTheProgramAndItsButtonClosesIt()
        Dim main As frmMain = Start(Sub(choose) choose.Close())
        Dim about As Form = Nothing
        Dim text As String = ""
        Dim closed As Boolean = False
        WhenShown(Sub(dlg)
                      about = dlg
                      text = String.Join(" ", dlg.Controls.OfType(Of Label).Select(Function(l) l.Text))
                      Press(dlg, "OK")
                      ' Read before WhenShown's own Close, so it shows that the OK button itself
                      ' closed the dialog.
                      closed = Not dlg.Visible
                  End Sub)
        main.mnuAbout.PerformClick()
        Assert.IsType(Of frmAbout)(about)
        Assert.Contains("GroceryDay", text)
        Assert.True(closed)
    End Sub

    <Fact>
    Public Sub Exit_EndsTheProgram()
        Dim main As frmMain = Start(Sub(choose) choose.Close())
        main.mnuExit.PerformClick()
        Assert.False(main.Visible)
    End Sub
End Class
