Imports System.Reflection

' Drives the program as a user does: its main window is the default instance (My.Forms.frmMain)
' that every other form talks to, and a new database is made through its own File menu.
Friend Module Program

    Friend ReadOnly Property Main As frmMain
        Get
            Return Joggaren.My.MyProject.Forms.frmMain
        End Get
    End Property

    ''' <summary>
    ''' Opens the main window with no database remembered, then makes a new one in the temp folder
    ''' with "Ny databas...", answering its file dialog.
    ''' </summary>
    Friend Function StartWithNewDatabase() As String
        Joggaren.My.MySettings.Default.Database = ""
        Main.Show()
        Application.DoEvents()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        AnswerFile(strFile)
        Main.mnuNew.PerformClick()
        Return strFile
    End Function

    ''' <summary>
    ''' Ends the main window; the next use of Main makes a new one, as at a new start.
    ''' </summary>
    Friend Sub CloseMain()
        Main.Dispose()
        Joggaren.My.MyProject.Forms.frmMain = Nothing
    End Sub

    ''' <summary>
    ''' Calls a private method of the program's forms.
    ''' </summary>
    Friend Function CallPrivate(obj As Object, strName As String, ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(obj, args)
    End Function

    ''' <summary>
    ''' Raises a control's protected On<strEvent>, as Windows Forms does for what the user does.
    ''' </summary>
    Friend Sub Raise(ctl As Control, strEvent As String, e As EventArgs)
        ctl.GetType().GetMethod("On" & strEvent, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(ctl, {e})
    End Sub

    ''' <summary>
    ''' A click on a tab header: the tab is selected, then tabMain raises Click.
    ''' </summary>
    Friend Sub ClickTab(strName As String)
        Main.tabMain.SelectedTab = Main.tabMain.TabPages(strName)
        Raise(Main.tabMain, "Click", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A click on a toolbar button, which does nothing while it is disabled. Mono's
    ''' ToolStripItem.PerformClick raises only the item's Click, not the toolbar's ItemClicked that
    ''' frmMain handles, so that is raised as a mouse click does.
    ''' </summary>
    Friend Sub ClickToolbar(strName As String)
        If Main.tsMain.Items(strName).Enabled Then Raise(Main.tsMain, "ItemClicked", New ToolStripItemClickedEventArgs(Main.tsMain.Items(strName)))
    End Sub

    ''' <summary>
    ''' Closes the forms a test left open, then the main window.
    ''' </summary>
    Friend Sub CloseForms()
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            frm.Dispose()
        Next
        CloseMain()
    End Sub

    ''' <summary>
    ''' Toolbar Run on the Running tab, then the type: training (0) or race (1).
    ''' </summary>
    Friend Function OpenAdd(iType As Integer) As frmAdd
        ClickToolbar("Run")
        Dim frm As frmAdd = Joggaren.My.MyProject.Forms.frmAdd
        frm.cboType.SelectedIndex = iType
        Return frm
    End Function

    ''' <summary>
    ''' frmAdd opened that way, with the date, route, distance and hh:mm:ss time filled in.
    ''' </summary>
    Friend Function FillAdd(iType As Integer, dt As Date, strName As String, strDistance As String, strTime As String) As frmAdd
        Dim frm As frmAdd = OpenAdd(iType)
        frm.dtp.Value = dt
        frm.cboRoute.Text = strName
        frm.txtDistance.Text = strDistance
        Dim arrTime() As String = strTime.Split(":"c)
        frm.cboHours.Text = arrTime(0)
        frm.cboMinutes.Text = arrTime(1)
        frm.cboSeconds.Text = arrTime(2)
        Return frm
    End Function

End Module
