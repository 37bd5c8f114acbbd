' Stand-in for the Chart control of System.Windows.Forms.DataVisualization.Charting (Windows only;
' Mono's copy throws NotImplementedException): a plain control that paints every series as columns
' (one bar per point, a colour per series) with titles, axis titles, axis labels and legend texts,
' raises GetToolTipText when the mouse rests on a bar, and prints or previews the same drawing.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements Global.System.ComponentModel.ISupportInitialize

        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property ChartAreas As New ObjectModel.Collection(Of ChartArea)
        Public ReadOnly Property Legends As New ObjectModel.Collection(Of Legend)
        Public ReadOnly Property Titles As New TitleCollection
        Public ReadOnly Property BorderSkin As New BorderSkin
        Public ReadOnly Property Printing As PrintingManager
        Public Property BackSecondaryColor As Color = Color.White
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderlineDashStyle As ChartDashStyle

        ''' <summary>Raised when the mouse has rested on a bar; the Text set by the handler is shown.</summary>
        Public Event GetToolTipText As EventHandler(Of ToolTipEventArgs)

        Private Shared ReadOnly Colours As Color() = {Color.SteelBlue, Color.DarkOrange, Color.SeaGreen, Color.Firebrick, Color.MediumPurple}
        Private ReadOnly hits As New List(Of HitTestResult)
        Private hover As HitTestResult
        Private ReadOnly tip As New ToolTip
        Private WithEvents restTimer As New Timer With {.Interval = 500}

        Public Sub New()
            Series = New SeriesCollection(Me)
            Printing = New PrintingManager(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub BeginInit() Implements Global.System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements Global.System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            hits.Clear()
            Draw(e.Graphics, ClientRectangle, hits)
        End Sub

        ''' <summary>
        ''' Paints the chart into r. Point k of every series stands in slot k, labelled by the first
        ''' series that has a point k. Each bar drawn is added to hits when hits is given.
        ''' </summary>
        Friend Sub Draw(ByVal g As Graphics, ByVal r As Rectangle, ByVal hits As List(Of HitTestResult))
            If r.Width < 20 OrElse r.Height < 20 Then Return
            Using b As Brush = If(BackGradientStyle = GradientStyle.DiagonalLeft,
                    New LinearGradientBrush(r, BackColor, BackSecondaryColor, LinearGradientMode.ForwardDiagonal),
                    New SolidBrush(BackColor))
                g.FillRectangle(b, r)
            End Using
            If BorderSkin.SkinStyle = BorderSkinStyle.Emboss Then
                ControlPaint.DrawBorder3D(g, r, Border3DStyle.Raised)
                r.Inflate(-3, -3)
            End If
            If BorderlineDashStyle = ChartDashStyle.Solid Then g.DrawRectangle(Pens.Gray, r.X, r.Y, r.Width - 1, r.Height - 1)

            Dim lineH As Single = Font.GetHeight(g)
            Dim pad As Single = lineH / 2
            Dim centre As New StringFormat With {.Alignment = StringAlignment.Center}
            Dim area As ChartArea = If(ChartAreas.Count > 0, ChartAreas(0), New ChartArea)
            Dim top As Single = r.Top + pad
            Using titleFont As New Font(Font.FontFamily, Font.Size + 3, FontStyle.Bold)
                For Each t As Title In Titles
                    g.DrawString(t.Text, titleFont, Brushes.Black, New RectangleF(r.Left, top, r.Width, lineH * 2), centre)
                    top += titleFont.GetHeight(g) + pad
                Next
            End Using

            ' Legend: a box at the right with a colour square and the legend text of each series.
            Dim legendW As Single = 0
            If Legends.Count > 0 Then
                For Each s In Series
                    legendW = Math.Max(legendW, g.MeasureString(LegendTextOf(s), Font).Width + lineH * 2)
                Next
            End If

            ' Y scale: 0 to a round top above the largest value, in about five steps.
            Dim maxY As Double = 0, n As Integer = 0
            For Each s In Series
                n = Math.Max(n, s.Points.Count)
                For Each p As DataPoint In s.Points
                    maxY = Math.Max(maxY, p.YValues(0))
                Next
            Next
            If maxY <= 0 Then maxY = 1
            Dim magnitude As Double = Math.Pow(10, Math.Floor(Math.Log10(maxY / 5)))
            Dim stepY As Double = magnitude * {1, 2, 5, 10}.First(Function(f) f * magnitude >= maxY / 5)
            Dim topY As Double = Math.Ceiling(maxY / stepY) * stepY
            Dim labelW As Single = g.MeasureString(topY.ToString(), Font).Width

            ' X labels, set in two staggered rows when the widest does not fit its slot.
            Dim labels(n - 1) As String
            Dim widest As Single = 0
            For k As Integer = 0 To n - 1
                Dim slot As Integer = k
                Dim p As DataPoint = Series.First(Function(x) x.Points.Count > slot).Points(k)
                labels(k) = If(p.AxisLabel <> "", p.AxisLabel, p.XValue.ToString())
                widest = Math.Max(widest, g.MeasureString(labels(k), Font).Width)
            Next

            Dim plot As New RectangleF(r.Left + pad + If(area.AxisY.Title <> "", lineH + pad, 0) + labelW + pad, top + pad, 0, 0)
            plot.Width = r.Right - pad - legendW - pad - plot.Left
            Dim slotW As Single = If(n > 0, plot.Width / n, plot.Width)
            Dim rows As Integer = If(widest > slotW * 0.95, 2, 1)
            plot.Height = r.Bottom - pad - If(area.AxisX.Title <> "", lineH + pad, 0) - rows * lineH - pad - plot.Top
            If plot.Width < 10 OrElse plot.Height < 10 Then Return

            ' Grid lines and values of the Y axis, then the axis lines.
            Dim right As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
            For v As Double = 0 To topY + stepY / 2 Step stepY
                Dim y As Single = CSng(plot.Bottom - v / topY * plot.Height)
                g.DrawLine(Pens.LightGray, plot.Left, y, plot.Right, y)
                g.DrawString(v.ToString(), Font, Brushes.Black, plot.Left - pad / 2, y, right)
            Next
            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom)
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom)

            ' Bars: slot k holds point k of each series side by side in 80 % of the slot.
            Dim barW As Single = If(Series.Count > 0, slotW * 0.8F / Series.Count, 0)
            For si As Integer = 0 To Series.Count - 1
                Using b As New SolidBrush(Colours(si Mod Colours.Length))
                    For k As Integer = 0 To Series(si).Points.Count - 1
                        Dim h As Single = CSng(Math.Max(0, Series(si).Points(k).YValues(0)) / topY * plot.Height)
                        Dim bar As New RectangleF(plot.Left + k * slotW + slotW * 0.1F + si * barW, plot.Bottom - h, barW, h)
                        g.FillRectangle(b, bar)
                        If hits IsNot Nothing Then hits.Add(New HitTestResult With {.ChartElementType = ChartElementType.DataPoint, .Series = Series(si), .PointIndex = k, .Bounds = bar})
                    Next
                End Using
            Next
            For k As Integer = 0 To n - 1
                g.DrawString(labels(k), Font, Brushes.Black, plot.Left + (k + 0.5F) * slotW, plot.Bottom + pad / 2 + (k Mod rows) * lineH, centre)
            Next

            ' Axis titles: X under the labels, Y turned up the left side.
            g.DrawString(area.AxisX.Title, Font, Brushes.Black, plot.Left + plot.Width / 2, plot.Bottom + pad + rows * lineH, centre)
            Dim state As GraphicsState = g.Save()
            g.TranslateTransform(r.Left + pad, plot.Top + plot.Height / 2)
            g.RotateTransform(-90)
            g.DrawString(area.AxisY.Title, Font, Brushes.Black, 0, 0, centre)
            g.Restore(state)

            If legendW > 0 Then
                Dim y As Single = plot.Top
                For si As Integer = 0 To Series.Count - 1
                    Using b As New SolidBrush(Colours(si Mod Colours.Length))
                        g.FillRectangle(b, plot.Right + pad, y + lineH * 0.2F, lineH * 0.6F, lineH * 0.6F)
                    End Using
                    g.DrawString(LegendTextOf(Series(si)), Font, Brushes.Black, plot.Right + pad + lineH, y)
                    y += lineH * 1.5F
                Next
            End If
        End Sub

        Private Shared Function LegendTextOf(ByVal s As Series) As String
            Return If(s.LegendText <> "", s.LegendText, s.Name)
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim hit As HitTestResult = hits.FirstOrDefault(Function(h) h.Bounds.Contains(e.Location))
            If hit IsNot hover Then
                hover = hit
                tip.Hide(Me)
                restTimer.Stop()
                If hit IsNot Nothing Then restTimer.Start()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            hover = Nothing
            restTimer.Stop()
            tip.Hide(Me)
        End Sub

        Private Sub restTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles restTimer.Tick
            restTimer.Stop()
            If hover Is Nothing Then Return
            Dim args As New ToolTipEventArgs(hover)
            RaiseEvent GetToolTipText(Me, args)
            If args.Text <> "" Then
                Dim p As Point = PointToClient(Cursor.Position)
                tip.Show(args.Text, Me, p.X + 12, p.Y + 18)
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                restTimer.Dispose()
                tip.Dispose()
                Printing.PrintDocument.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Prints the chart's drawing on one page of PrintDocument.</summary>
    Public Class PrintingManager
        Private ReadOnly chart As Chart
        Public ReadOnly Property PrintDocument As New PrintDocument

        Friend Sub New(ByVal owner As Chart)
            chart = owner
            AddHandler PrintDocument.PrintPage, AddressOf PrintPage
        End Sub

        ''' <summary>
        ''' Draws the chart into the margins through a bitmap at twice the page's resolution: Mono's
        ''' printer graphics misplace or drop strings. Mono's preview page stays portrait when the
        ''' page is landscape, so the drawing is also kept inside the page's visible bounds.
        ''' </summary>
        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim r As Rectangle = e.MarginBounds
            If Not e.Graphics.VisibleClipBounds.IsEmpty Then r.Intersect(Rectangle.Truncate(e.Graphics.VisibleClipBounds))
            If r.Width < 1 OrElse r.Height < 1 Then Return
            Using bmp As New Bitmap(r.Width * 2, r.Height * 2), g As Graphics = Graphics.FromImage(bmp)
                g.ScaleTransform(2, 2)
                chart.Draw(g, New Rectangle(0, 0, r.Width, r.Height), Nothing)
                e.Graphics.DrawImage(bmp, r)
            End Using
        End Sub

        ''' <summary>
        ''' Mono's print preview leaves its preview controller on the document and its PrintDialog
        ''' wraps whatever controller is there, so the standard one is set before printing and again
        ''' after: a print after a preview reaches the printer, and a preview after a print previews.
        ''' </summary>
        Public Sub Print(ByVal showPrintDialog As Boolean)
            PrintDocument.PrintController = New StandardPrintController()
            If showPrintDialog Then
                Using dlg As New PrintDialog With {.Document = PrintDocument}
                    If dlg.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End If
            PrintDocument.Print()
            PrintDocument.PrintController = New StandardPrintController()
        End Sub
    End Class

End Namespace
