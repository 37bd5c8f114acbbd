' Lets the user add a shoe: the form takes a name and an optional comment, inserts a row into the
' Shoes table over OLE DB using the main form's connection string, then asks the main form to
' reload its shoe list. The OK button stays disabled until the name box holds text.
Imports System.Data.OleDb

Partial Public Class frmAddShoes

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Call AddShoes(frmMain.sConn, Me.txtName.Text, txtDescription.Text)
        ' The reload passes the main form's active-only checkbox state, so the refreshed list
        ' keeps its current filter.
        Call frmMain.ListShoes(frmMain.sConn, frmMain.lvwShoes, frmMain.chkShowOnlyActiveShoes.Checked)

        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub frmAddShoes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.strAddShoes
        Me.cmdCancel.Text = My.Resources.strCancel
        Me.cmdOK.Text = My.Resources.strOK
        Me.cmdOK.Enabled = False
        pbShoe.Image = My.Resources.Shoe32.ToBitmap
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Any non-empty text counts, so a name of only spaces still enables OK.
        cmdOK.Enabled = (Len(txtName.Text) > 0)
    End Sub

    Private Sub AddShoes(ByVal strConn As String, ByVal strName As String, ByVal strComment As String)
        Dim cnn As New OleDbConnection
        Dim cmd As OleDbCommand

        Dim sqlComment As String

        cnn.ConnectionString = strConn
        cnn.Open()

        If cnn.State = ConnectionState.Open Then
            cmd = New OleDbCommand
            cmd.Connection = cnn

            ' An empty comment is written as the NULL literal instead of a placeholder. The
            ' parameter list then matches the question marks, since OLE DB binds them by position.
            ' For example, an empty comment gives VALUES(?, NULL, -1) with one parameter.
            sqlComment = CType(IIf(Len(strComment) > 0, "?", "NULL"), String)
            cmd.CommandText = "INSERT INTO Shoes(Description, Comment, Active) VALUES(?, " & sqlComment & ", -1)"
            cmd.Parameters.AddWithValue("@Description", If(strName, ""))
            If Len(strComment) > 0 Then
                cmd.Parameters.AddWithValue("@Comment", strComment)
            End If

            Try
                cmd.ExecuteNonQuery()
            Catch exc As OleDbException
                System.Windows.Forms.MessageBox.Show(exc.Message, "AddShoes")
            End Try

            cmd.Dispose()
            cnn.Close()
        End If

        cnn.Dispose()
    End Sub

End Class
