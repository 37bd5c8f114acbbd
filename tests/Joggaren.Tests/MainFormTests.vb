' Job 1, start, and job 17, calculator: frmMain opens with no database (My.Settings.Database empty).
<TestFixture>
Public Class MainFormTests

    Private Function ShowMain() As frmMain
        Dim frm As New frmMain()
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    <Test>
    Public Sub MainWindowOpensWithTabsAndToolbar()
        Using frm As frmMain = ShowMain()
            Assert.AreEqual({"Running", "Chart", "Statistics", "Shoes", "Calculator", "Events", "Aims", "Decorations"},
                            frm.tabMain.TabPages.Cast(Of TabPage).Select(Function(tp) tp.Name).ToArray())
            Assert.AreEqual({"Run", "Print", "Preview", "Delete", "Exit"},
                            frm.tsMain.Items.Cast(Of ToolStripItem).Select(Function(tsi) tsi.Name).ToArray())
        End Using
    End Sub

    <Test>
    Public Sub CalculatorFillsResults()
        Using frm As frmMain = ShowMain()
            ' A click on the tab header: it selects the tab, then raises Click, which sets the masks.
            frm.tabMain.SelectedIndex = 4
            Raise(frm.tabMain, "Click", EventArgs.Empty)
            frm.mtb1.Text = "05:00"
            frm.mtb2.Text = "00,0"
            Dim strStill As String = frm.lbl2.Text
            frm.mtb2.Text = "10,0"
            ' The distance typed key by key: "0" alone comes first.
            frm.mtb4.Text = "00:02:30"
            frm.mtb3.Text = "0"
            frm.mtb3.Text = "0,5"
            Dim strHalfKm As String = frm.lblTempoResult.Text
            frm.mtb3.Text = "10"
            frm.mtb4.Text = "00:49:58"
            frm.mtb5.Text = "10"
            frm.mtb6.Text = "05:30"
            Assert.AreEqual({"min/km = 12,0 km/h", "km/h =", "km/h = 6:00 min/km", "5:00", "5:00", "00:55:00"},
                            {frm.lbl1.Text, strStill, frm.lbl2.Text, strHalfKm, frm.lblTempoResult.Text, frm.lblTimeResult.Text})
        End Using
    End Sub

End Class
