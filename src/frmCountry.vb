''' <summary>
''' A modal country picker. Load fills a single-select list from GetAllCountries. Selection keeps OK
''' enabled only while exactly one row is selected. OK copies that row's text into the country combo
''' of frmAdd if it is visible, otherwise of frmEdit, then closes. Resize keeps the list and buttons
''' fitted to the form.
''' </summary>
Public Class frmCountry
	Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
		' Closed before it is disposed: under Mono a modal form disposed first never raises
		' FormClosed, and the forms ShowDialog disabled stay disabled.
		Me.Close()
		Me.Dispose()
	End Sub

	Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
		If frmAdd.Visible Then
			' SelectedItems.Item(0) relies on OK being enabled only when exactly one row is
			' selected.
			frmAdd.cboCountries.Text = Me.lvwCountries.SelectedItems.Item(0).Text
		ElseIf frmEdit.Visible Then
			frmEdit.cboCountries.Text = Me.lvwCountries.SelectedItems.Item(0).Text
		End If

		' Close comes before Dispose for the same reason given in cmdCancel_Click.
		Me.Close()
		Me.Dispose()

	End Sub

	Private Sub frmCountry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Me.Text = "Välj land"
		Me.cmdOK.Image = My.Resources.Resources.Check16.ToBitmap
		Me.cmdOK.Enabled = False
		Me.cmdCancel.Image = My.Resources.Resources.Cancel16.ToBitmap

		With Me.lvwCountries
			.Columns.Add("Land", 120)
			.MultiSelect = False
			.View = View.Details
		End With


		' fyll listan med alla länder
		For Each strName As String In GetAllCountries()
			Me.lvwCountries.Items.Add(strName)
		Next strName

		' This margin of 140 differs from the 130 that Resize uses for the list height.
		Me.lvwCountries.Height = Me.Height - 140

	End Sub

	Private Sub frmCountry_Resize(sender As System.Object, e As EventArgs) Handles Me.Resize
		' A minimized form is skipped, so the layout keeps the sizes from the last restored
		' window.
		If Me.WindowState = FormWindowState.Minimized Then
		Else
			Me.lvwCountries.Width = Me.Width - 40
			Me.lvwCountries.Height = Me.Height - 130
			' Button tops follow the list height rather than the list's top edge; for example, a
			' form 400 high gives a list 270 high and buttons at 300.
			Me.cmdOK.Top = Me.lvwCountries.Height + 30
			Me.cmdCancel.Top = Me.cmdOK.Top
		End If

	End Sub

	Private Sub lvwCountries_SelectedIndexChanged(sender As System.Object, e As EventArgs) Handles lvwCountries.SelectedIndexChanged
		If Me.lvwCountries.SelectedItems.Count = 1 Then
			Me.cmdOK.Enabled = True
		Else
			Me.cmdOK.Enabled = False
		End If
	End Sub
End Class
