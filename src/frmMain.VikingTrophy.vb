' Adds a structure that keeps every field of a Viking Trophy entry as text, plus several form
' controls.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Date, distance, time and pace are all held as strings, so any arithmetic on them first needs
    ''' conversion.
    ''' </summary>
    Private Structure VIKING_TROPHY
        Public strLocation As String
        Public strOrganizer As String
        Public strDate As String
        Public strName As String
        Public strDistance As String
        Public strTime As String
        Public strPace As String
    End Structure

    Friend WithEvents lblFastest5km As System.Windows.Forms.Label
    Friend WithEvents cmsMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
