' Reads a TrainingCenterDatabase XML activity file and copies its totals into form controls.
' ReadXML takes the namespace from the root element and selects every Activity. It sets the date
' picker from each activity's Id and sums TotalTimeSeconds and DistanceMeters over all laps of all
' activities. Finally, it writes the rounded distance and the hours, minutes and seconds of the
' total time to the given controls.
Imports System.Xml

Module modXML

    Public Function ReadXML(ByVal strFileName As String, ByRef txtDistance As TextBox, ByRef cboHours As ComboBox, ByRef cboMinutes As ComboBox, ByRef cboSeconds As ComboBox, ByRef dtp As DateTimePicker) As String
        Dim oDoc As New XmlDocument
        Dim oNodes As XmlNodeList

        oDoc.Load(strFileName)

        ' The root must carry a default xmlns attribute. Its value is bound to the prefix x
        ' because XPath cannot match elements in a default namespace without a prefix.
        Dim strNamespace As String = oDoc.DocumentElement.Attributes("xmlns").Value
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(oDoc.NameTable)

        nsmgr.AddNamespace("x", strNamespace)
        oNodes = oDoc.SelectNodes("/x:TrainingCenterDatabase/x:Activities/x:Activity", nsmgr)

        Dim n As XmlNode
        Dim strStartTime As String = ""
        Dim sngTotalTimeSeconds As Single = 0
        Dim sngDistanceMeters As Single = 0

        For Each n In oNodes
            Select Case n.Name
                Case "Activity"
                    For Each nn As XmlNode In n
                        Select Case nn.Name
                            Case "Id"
                                ' With several activities, the picker ends up holding the Id of
                                ' the last one.
                                dtp.Value = Convert.ToDateTime(n.Item("Id").InnerText)
                            Case "Lap"
                                ' Each lap is scanned child by child. When a TotalTimeSeconds or
                                ' DistanceMeters child is met, nn.Item reads the lap's first child
                                ' of that name, so a lap with one of each adds each value once.
                                For Each nnn As XmlNode In nn
                                    Select Case (nnn.Name)
                                        Case "TotalTimeSeconds"
                                            ' The file writes its numbers with a decimal point, so
                                            ' they are read with the invariant culture.
                                            sngTotalTimeSeconds = sngTotalTimeSeconds + Single.Parse(nn.Item("TotalTimeSeconds").InnerText, Globalization.CultureInfo.InvariantCulture)
                                        Case "DistanceMeters"
                                            sngDistanceMeters = sngDistanceMeters + Single.Parse(nn.Item("DistanceMeters").InnerText, Globalization.CultureInfo.InvariantCulture)
                                    End Select
                                Next
                        End Select
                    Next
            End Select
        Next

        ' The Single total is rounded to whole seconds. Hours holds only the part below a day, so
        ' 90000 seconds sets the boxes to 1, 0 and 0.
        Dim RunningTime As New TimeSpan(0, 0, 0, CType(sngTotalTimeSeconds, Integer))

        ' Meters are rounded to a whole number, and Math.Round rounds halves to even, so a total
        ' of 2.5 becomes 2.
        txtDistance.Text = Math.Round(CDbl(sngDistanceMeters), 0)
        cboHours.Text = CStr(RunningTime.Hours)
        cboMinutes.Text = CStr(RunningTime.Minutes)
        cboSeconds.Text = CStr(RunningTime.Seconds)

        ReadXML = strStartTime
    End Function

End Module
