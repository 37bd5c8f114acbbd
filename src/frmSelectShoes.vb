Imports System.Data.OleDb

''' <summary>
''' Dialog for picking one pair of shoes; the choice goes back into frmEdit's txtShoes, with the
''' description as Text and the shoe ID string as Tag.
''' </summary>
Public Class frmSelectShoes
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Closed before it is disposed: under Mono a modal form disposed first never raises
        ' FormClosed, and the forms ShowDialog disabled stay disabled.
        Me.Close()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Copies only when exactly one row is selected, so closing with nothing selected leaves
    ''' frmEdit unchanged.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        If lvwShoes.SelectedItems.Count = 1 Then
            frmEdit.txtShoes.Text = lvwShoes.SelectedItems(0).Text
            frmEdit.txtShoes.Tag = lvwShoes.SelectedItems(0).Tag
        End If
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub frmSelectShoes_Load(sender As Object, e As EventArgs) Handles Me.Load
        With Me
            .Text = My.Resources.strSelectShoes
            .lblShoes.Text = My.Resources.strSelectShoes
            .cmdOK.Image = My.Resources.Check16.ToBitmap
            .cmdCancel.Image = My.Resources.Cancel16.ToBitmap
            ' Stays disabled until lvwShoes_SelectedIndexChanged sees a selected row, which the
            ' preselection during loading normally produces.
            .cmdOK.Enabled = False

            With .lvwShoes
                .Columns.Add(My.Resources.strShoes, 170, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.strDistance + " (km)", 90, HorizontalAlignment.Right)
                .Columns.Add(My.Resources.strLatestUseDate, 90)
                .CheckBoxes = True
                .FullRowSelect = True
                .HideSelection = False
                .MultiSelect = False
                .View = View.Details
            End With

            ' ListShoes preselects the first row. The loop then selects the row whose Tag matches
            ' the ID already in frmEdit, and with MultiSelect off this replaces the first
            ' selection. With no match the first row stays selected.
            ListShoes(frmMain.sConn, .lvwShoes)

            If .lvwShoes.Items.Count > 0 Then
                For Each lvi As ListViewItem In .lvwShoes.Items
                    If lvi.Tag = frmEdit.txtShoes.Tag Then
                        lvi.Selected = True
                        Exit Sub
                    End If
                Next lvi
            End If
        End With
    End Sub

    Private Sub frmSelectShoes_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
        ' Enforces a 360 by 400 minimum. The list takes the form size less 40 wide and 130 high,
        ' so at 400 high it is 270 high, with the buttons 8 pixels below it.
        If Me.Height < 400 Then
            Me.Height = 400
        End If
        If Me.Width < 360 Then
            Me.Width = 360
        End If
        Me.lvwShoes.Height = Me.Height - 130
        Me.lvwShoes.Width = Me.Width - 40
        Me.cmdOK.Top = Me.lvwShoes.Top + Me.lvwShoes.Height + 8
        Me.cmdCancel.Top = Me.cmdOK.Top
    End Sub

    Private Sub lvwShoes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwShoes.SelectedIndexChanged
        If Me.lvwShoes.SelectedItems.Count = 1 Then
            Me.cmdOK.Enabled = True
        Else
            Me.cmdOK.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the list with one row per shoe: description, summed distance in km, latest run date,
    ''' and a check mark for Active. An empty connection string just leaves the list cleared.
    ''' </summary>
    Private Sub ListShoes(sConn As String, ByRef lvw As ListView)
        Dim i As Integer
        Dim oConn As New Data.OleDb.OleDbConnection
        Dim oCmd As Data.OleDb.OleDbCommand
        Dim oRdr As Data.OleDb.OleDbDataReader

        lvw.Items.Clear()

        If Len(sConn) = 0 Then
            Exit Sub
        End If

        oConn.ConnectionString = sConn
        oConn.Open()

        If oConn.State <> ConnectionState.Open Then
            oConn.Dispose()
            Exit Sub
        End If

        oCmd = New Data.OleDb.OleDbCommand
        oCmd.Connection = oConn
        ' Get last run time for the shoes with the latest time
        oCmd.CommandText = "SELECT s.ID, s.Description, s.Active, ROUND(SUM(r.Distance) / 1000, 1) AS km, MAX(r.Date) AS LatestDate FROM Shoes s LEFT JOIN Running r ON s.ID = r.Shoes GROUP BY s.ID, s.Description, s.Active ORDER BY s.Description"

        ' The LEFT JOIN keeps shoes that have no runs; their km shows empty and the date column
        ' gets an explicit empty string. The sum is divided by 1000 and rounded to one decimal, so
        ' 12345 shows as 12.3.
        Try
            oRdr = oCmd.ExecuteReader
            ' i is the index of the row just added and ends as the row count; an exception midway
            ' keeps the rows already added.
            i = 0
            If Not oRdr.IsClosed Then
                If oRdr.HasRows Then
                    Do While oRdr.Read
                        lvw.Items.Add(oRdr("Description"))
                        lvw.Items(i).Tag = oRdr("ID").ToString
                        lvw.Items(i).SubItems.Add(oRdr("km").ToString)
                        If Not IsDBNull(oRdr("LatestDate")) Then
                            lvw.Items(i).SubItems.Add(oRdr("LatestDate"))
                        Else
                            lvw.Items(i).SubItems.Add("")
                        End If
                        lvw.Items(i).Checked = CBool(oRdr("Active"))
                        i = i + 1
                    Loop
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ListShoes")
        End Try

        If i > 0 Then
            lvw.Items(0).Selected = True
        End If

        oCmd.Dispose()
        oConn.Close()
        oConn.Dispose()
    End Sub
End Class
