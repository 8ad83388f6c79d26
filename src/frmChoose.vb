Imports System.Data.SqlServerCe

Public Class frmChoose
    Dim listID() As Integer 'array of db's listid's.  
    'we'll use this to get the right id when one is selected

    Private Sub frmChoose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadLists()

        If lstExisting.Items.Count < 1 Then 
            ' no lists?!
            btnOpen.Enabled = False
        Else
            btnOpen.Enabled = True
        End If

    End Sub

    Private Sub LoadLists()
        lastid = 0 'init this to 0

        Dim cmd As New SqlCeCommand
        Dim dr As SqlCeDataReader
        Dim idlen As Integer = 0

        ReDim listID(0)

        cmd.CommandText = "Select * from lists"
        cmd.Connection = groceryDB
        groceryDB.Open()
        dr = cmd.ExecuteReader

        While dr.Read()
            idlen = idlen + 1
            ' After 3 rows listID has slots 0-3; slot 3 stays unused.
            ReDim Preserve listID(idlen)
            listID(idlen - 1) = dr.Item("list_id")
            If lastid < dr.Item("list_id") Then 'get the largest id
                lastid = dr.Item("list_id")
            End If
            lstExisting.Items.Add(dr.Item("list_name").ToString.Trim)
        End While

        dr = Nothing
        cmd = Nothing
        groceryDB.Close()
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim strNewListName As String = InputBox("Name For List", "New List Name")
        ' Cancel returns an empty string, so cancel or a blank name creates nothing.
        If strNewListName.Trim = "" Then
            Exit Sub
        End If

        AddListName(strNewListName) 'make the new list in the db
        ' lastid is the largest list_id LoadLists read; 0 with no lists, giving 1.
        gintCurList = lastid + 1 'set session's list to the NEW id

        Me.Close()
    End Sub
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        If lstExisting.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' List box items and listID entries are added in the same order, so the index matches.
        gintCurList = listID(lstExisting.SelectedIndex)
        Me.Close()
    End Sub

End Class
