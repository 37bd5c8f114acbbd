' Answers the next modal dialog that the code under test opens, as a user would: a file dialog gets
' a file name and its OK button, a message box the button of the given text (Mono's message box says Yes, No, OK).
Friend Module Dialogs

    ''' <summary>
    ''' The timer that waits for the dialog is returned: it stays enabled until a dialog opens.
    ''' </summary>
    Friend Function AnswerNext(answer As Action(Of Form)) As Timer
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                 If frm Is Nothing Then Exit Sub
                                 tmr.Dispose()
                                 answer(frm)
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    Friend Sub AnswerFile(strFile As String)
        AnswerNext(Sub(frm)
                       frm.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = strFile
                       CType(frm.AcceptButton, Button).PerformClick()
                   End Sub)
    End Sub

    Friend Function AnswerButton(strText As String) As Timer
        Return AnswerNext(Sub(frm) frm.Controls.OfType(Of Button)().First(Function(b) b.Text = strText).PerformClick())
    End Function

End Module
