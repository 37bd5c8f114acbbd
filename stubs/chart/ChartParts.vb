' Stand-in for the parts of System.Windows.Forms.DataVisualization.Charting (Windows only; Mono's copy
' throws NotImplementedException) that the Chart in Chart.vb holds: series and their data points bound
' from a data reader, chart areas with axis titles, titles, legends, hit results and the enums the
' program names. Only what frmMain and its designer part use.
Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum GradientStyle
        None
        DiagonalLeft
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Solid
    End Enum

    Public Enum BorderSkinStyle
        None
        Emboss
    End Enum

    Public Enum ChartValueType
        Auto
    End Enum

    Public Enum ChartElementType
        [Nothing]
        DataPoint
    End Enum

    Public Class DataPoint
        Public Property AxisLabel As String = ""
        Public Property XValue As Double
        Public Property YValues As Double() = {0.0}
    End Class

    Public Class DataPointCollection
        Inherits ObjectModel.Collection(Of DataPoint)

        Friend Chart As Control

        ''' <summary>
        ''' Replaces the points by one per row of the reader(s), read to the end: the x field gives the
        ''' XValue when it is a number, the AxisLabel when it is text; the y field gives YValues(0).
        ''' The same reader may be given for both (one row gives both fields).
        ''' </summary>
        Public Sub DataBindXY(ByVal xSource As IDataReader, ByVal xField As String, ByVal ySource As IDataReader, ByVal yField As String)
            Clear()
            While xSource.Read() AndAlso (ySource Is xSource OrElse ySource.Read())
                Dim p As New DataPoint
                Dim x As Object = xSource(xField)
                Dim y As Object = ySource(yField)
                If TypeOf x Is String Then
                    p.AxisLabel = CStr(x)
                ElseIf Not IsDBNull(x) Then
                    p.XValue = Convert.ToDouble(x)
                End If
                If Not IsDBNull(y) Then p.YValues(0) = Convert.ToDouble(y)
                Add(p)
            End While
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    Public Class Series
        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property LegendText As String = ""
        Public Property XValueType As ChartValueType
        Public ReadOnly Property Points As New DataPointCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ObjectModel.Collection(Of Series)

        Private ReadOnly chart As Control

        Friend Sub New(ByVal owner As Control)
            chart = owner
        End Sub

        Public Overloads Function Add(ByVal name As String) As Series
            Dim s As New Series(name)
            Add(s)
            Return s
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Series)
            MyBase.InsertItem(index, item)
            item.Points.Chart = chart
            chart.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).Points.Chart = Nothing
            MyBase.RemoveItem(index)
            chart.Invalidate()
        End Sub
    End Class

    Public Class Axis
        Public Property Title As String = ""
    End Class

    Public Class ChartArea
        Public Property Name As String = ""
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Legend
        Public Property Name As String = ""
    End Class

    Public Class Title
        Public Property Text As String = ""
    End Class

    Public Class TitleCollection
        Inherits ObjectModel.Collection(Of Title)

        Public Overloads Function Add(ByVal text As String) As Title
            Dim t As New Title With {.Text = text}
            Add(t)
            Return t
        End Function
    End Class

    Public Class BorderSkin
        Public Property SkinStyle As BorderSkinStyle
    End Class

    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType
        Public Property Series As Series
        Public Property PointIndex As Integer = -1
        Friend Bounds As Drawing.RectangleF
    End Class

    Public Class ToolTipEventArgs
        Inherits EventArgs

        Public Property Text As String = ""
        Public ReadOnly Property HitTestResult As HitTestResult

        Public Sub New(ByVal hit As HitTestResult)
            HitTestResult = hit
        End Sub
    End Class

End Namespace
