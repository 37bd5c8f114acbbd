' Edits one shoe record, identified by the Tag of the item selected in frmMain's shoe list. On
' load, GetInfo reads that row into the form. CheckFields enables OK only while a name is entered.
' OK calls EditShoes to write the fields back, then refreshes the main list. Both load and OK read
' the selection again, so an item must still be selected in frmMain.
Imports System.Data.OleDb
Public Class frmEditShoes

    Private Sub chkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkActive.CheckedChanged
        Call CheckFields()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' The Tag is used as the row ID, which GetInfo also used on load.
        Call EditShoes(frmMain.sConn, frmMain.lvwShoes.SelectedItems(0).Tag, txtName.Text, txtDescription.Text, chkActive.Checked)
        ' Reloads the main list so the edit shows, and keeps the user's active-only filter.
        Call frmMain.ListShoes(frmMain.sConn, frmMain.lvwShoes, frmMain.chkShowOnlyActiveShoes.Checked)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmEditShoes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Redigera skor"
        cmdCancel.Text = My.Resources.strCancel
        cmdOK.Text = My.Resources.strOK
        ' Setting txtName in GetInfo raises TextChanged, which runs CheckFields and enables OK
        ' when the stored name is non-empty.
        cmdOK.Enabled = False
        pbShoe.Image = My.Resources.Shoe32.ToBitmap
        Call GetInfo(frmMain.sConn, frmMain.lvwShoes.SelectedItems(0).Tag)
    End Sub

    Private Sub txtDescription_TextChanged(sender As Object, e As EventArgs) Handles txtDescription.TextChanged
        Call CheckFields()
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Call CheckFields()
    End Sub

    'Checks fields that can not be empty
    Private Sub CheckFields()
        ' Only the name is required. The description may be left empty.
        If Len(txtName.Text) > 0 Then
            cmdOK.Enabled = True
        Else
            cmdOK.Enabled = False
        End If
    End Sub

    Private Sub EditShoes(strConn As String, strID As String, strName As String, strComment As String, bolActive As Boolean)
        Dim conJogg As New OleDb.OleDbConnection
        Dim cmdJogg As OleDb.OleDbCommand
        Dim objComment As Object
        Dim strActive As String

        conJogg.ConnectionString = strConn
        conJogg.Open()

        If conJogg.State = ConnectionState.Open Then
            cmdJogg = New OleDb.OleDbCommand
            cmdJogg.Connection = conJogg
            ' An empty comment is stored as NULL rather than as an empty string.
            objComment = IIf(Len(strComment) > 0, strComment, DBNull.Value)
            strActive = IIf(bolActive, "-1", "0") ' -1 = true, 0 = false
            ' OleDb parameters are positional, so the two AddWithValue calls must stay in this
            ' order: the name fills Description and the comment fills Comment. Active and ID are
            ' put into the SQL text directly.
            cmdJogg.CommandText = "UPDATE Shoes SET Description = ?, Comment = ?, " & "Active = " & strActive & " WHERE ID = " & strID
            cmdJogg.Parameters.AddWithValue("?", strName)
            cmdJogg.Parameters.AddWithValue("?", objComment)
            Try
                ' A database error is only shown. cmdOK_Click still refreshes the list and closes
                ' the form.
                cmdJogg.ExecuteNonQuery()
            Catch ex As OleDb.OleDbException
                MessageBox.Show(ex.Message, "EditShoes")
            End Try
            cmdJogg.Dispose()
            conJogg.Close()
        End If
        conJogg.Dispose()
    End Sub

    Private Sub GetInfo(strConn As String, strID As String)
        Dim conJogg As New OleDb.OleDbConnection
        Dim cmdJogg As OleDb.OleDbCommand
        Dim rdrJogg As OleDb.OleDbDataReader
        conJogg.ConnectionString = strConn
        conJogg.Open()
        If conJogg.State = ConnectionState.Open Then
            cmdJogg = New OleDb.OleDbCommand
            cmdJogg.Connection = conJogg
            cmdJogg.CommandText = "SELECT * FROM Shoes WHERE ID = " & strID
            Try
                rdrJogg = cmdJogg.ExecuteReader
                If rdrJogg.IsClosed = False Then
                    ' If no row matches, the fields stay blank and OK stays disabled.
                    If rdrJogg.HasRows = True Then
                        rdrJogg.Read()
                        txtName.Text = rdrJogg("Description")
                        If IsDBNull(rdrJogg("Comment")) = False Then
                            txtDescription.Text = rdrJogg("Comment").ToString
                        End If
                        ' The stored Active value is converted implicitly to a Boolean for the
                        ' checkbox.
                        chkActive.Checked = rdrJogg("Active")
                    End If
                    rdrJogg.Close()
                End If
            Catch ex As OleDbException
                MessageBox.Show(ex.Message, "GetInfo")
            End Try
            cmdJogg.Dispose()
            conJogg.Close()
        End If
        conJogg.Dispose()
    End Sub

End Class
