Imports System.Data.SqlServerCe

Module modDB
    Public groceryDB As SqlCeConnection ' the one shared connection; each user opens and closes it
    Public gintCurList As Integer ' list_id of the current list; 0 while none is chosen
    Public lastid As Integer ' the largest list_id that frmChoose.LoadLists read

    Public Sub CheckForDB()
        ' the database is kept beside the program
        Dim strFile As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly().Location), "GroceryDay.sdf")
        Dim strConnect As String = "Data Source=" & strFile

        groceryDB = New SqlCeConnection(strConnect)
        If Not System.IO.File.Exists(strFile) Then
            Dim engine As New SqlCeEngine(strConnect)
            engine.CreateDatabase()
            RunSQL("create table lists (list_id int, list_name nvarchar(50))")
            RunSQL("create table groceries (id integer primary key, list_id int, item nvarchar(50), notes nvarchar(255), purchased int)")
        End If
    End Sub

    ' A command on groceryDB; values stand in for @p0, @p1, ... in their order.
    Friend Function NewCommand(ByVal SQL As String, ByVal ParamArray values() As Object) As SqlCeCommand
        Dim cmd As New SqlCeCommand
        cmd.CommandText = SQL
        cmd.Connection = groceryDB
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Return cmd
    End Function

    ' Runs one statement on groceryDB.
    Private Sub RunSQL(ByVal SQL As String, ByVal ParamArray values() As Object)
        Dim cmd As SqlCeCommand = NewCommand(SQL, values)
        groceryDB.Open()
        cmd.ExecuteNonQuery()
        groceryDB.Close()
    End Sub

    Public Sub AddListName(ByVal strName As String)
        RunSQL("insert into lists (list_id, list_name) values (@p0, @p1)", lastid + 1, strName)
    End Sub

    Public Sub AddItemToList(ByVal strItem As String, ByVal strNotes As String)
        RunSQL("insert into groceries (list_id, item, notes, purchased) values (@p0, @p1, @p2, 0)", gintCurList, strItem, strNotes)
    End Sub

    Public Sub DeleteShoppingList()
        RunSQL("delete from groceries where list_id = @p0", gintCurList)
        RunSQL("delete from lists where list_id = @p0", gintCurList)
        Application.Exit()
    End Sub
End Module
