' Stand-in for the TeeChart ActiveX chart (AxTeeChart.AxTChart), which no registry serves and Mono
' cannot host: a Windows Forms control that draws each series as a line through its points, scaled
' to the points' range, with a legend of the series titles in their colours. Only the members that
' TEMPer1W calls are here.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Public Class AxTChart
    Inherits Control
    Implements ISupportInitialize

    Private ReadOnly seriesList As New List(Of ChartSeries)

    Public Sub New()
        DoubleBuffered = True
        BackColor = Color.White
        ' The designed chart holds one series.
        seriesList.Add(New ChartSeries(Me) With {.Color = ColorTranslator.ToOle(Color.Red)})
    End Sub

    ''' <summary>
    ''' The designer's saved control state; the stand-in does not use it.
    ''' </summary>
    Public Property OcxState As AxHost.State

    ''' <summary>
    ''' What a commander is linked to: this chart.
    ''' </summary>
    Public ReadOnly Property ChartLink As Object
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property SeriesCount As Integer
        Get
            Return seriesList.Count
        End Get
    End Property

    Public Function Series(ByVal index As Integer) As ChartSeries
        Return seriesList(index)
    End Function

    Public Sub RemoveSeries(ByVal index As Integer)
        seriesList.RemoveAt(index)
        Invalidate()
    End Sub

    ''' <summary>
    ''' Adds a series like that one, with no points.
    ''' </summary>
    Public Sub CloneSeries(ByVal index As Integer)
        seriesList.Add(New ChartSeries(Me) With {.Title = seriesList(index).Title, .Color = seriesList(index).Color})
        Invalidate()
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim plot As New Rectangle(50, 10, Width - 200, Height - 40)
        If plot.Width < 10 OrElse plot.Height < 10 Then Return
        e.Graphics.DrawRectangle(Pens.Gray, plot)
        Dim all As New List(Of PointF)
        For Each one As ChartSeries In seriesList
            all.AddRange(one.Points)
        Next
        If all.Count > 0 Then
            Dim minX As Single = all.Min(Function(p) p.X), maxX As Single = all.Max(Function(p) p.X)
            Dim minY As Single = all.Min(Function(p) p.Y), maxY As Single = all.Max(Function(p) p.Y)
            If maxX = minX Then maxX = minX + 1
            If maxY = minY Then maxY = minY + 1
            e.Graphics.DrawString(maxY.ToString("0.##"), Font, Brushes.Black, 2, plot.Top)
            e.Graphics.DrawString(minY.ToString("0.##"), Font, Brushes.Black, 2, plot.Bottom - Font.Height)
            For Each one As ChartSeries In seriesList
                Dim scaled As PointF() = one.Points.Select(Function(p) New PointF(plot.Left + (p.X - minX) / (maxX - minX) * plot.Width,
                                                                                 plot.Bottom - (p.Y - minY) / (maxY - minY) * plot.Height)).ToArray()
                Using pen As New Pen(ColorTranslator.FromOle(one.Color), 2)
                    If scaled.Length > 1 Then e.Graphics.DrawLines(pen, scaled)
                    If scaled.Length = 1 Then e.Graphics.DrawEllipse(pen, scaled(0).X - 2, scaled(0).Y - 2, 4, 4)
                End Using
            Next
        End If
        For i As Integer = 0 To seriesList.Count - 1
            Using brush As New SolidBrush(ColorTranslator.FromOle(seriesList(i).Color))
                e.Graphics.FillRectangle(brush, plot.Right + 15, plot.Top + i * 18 + 3, 12, 10)
            End Using
            e.Graphics.DrawString(seriesList(i).Title, Font, Brushes.Black, plot.Right + 32, plot.Top + i * 18)
        Next
    End Sub

End Class

Public Class ChartSeries
    Private ReadOnly chart As AxTChart
    Public ReadOnly Points As New List(Of PointF)

    Friend Sub New(ByVal owner As AxTChart)
        chart = owner
    End Sub

    Public Property Title As String = ""

    ''' <summary>
    ''' An OLE colour, 0 to 2^24 - 1.
    ''' </summary>
    Public Property Color As Integer

    ''' <summary>
    ''' The point's label and colour are taken but not drawn: the line has the series colour.
    ''' </summary>
    Public Sub AddXY(ByVal x As Double, ByVal y As Double, ByVal label As String, ByVal pointColor As Integer)
        Points.Add(New PointF(CSng(x), CSng(y)))
        chart.Invalidate()
    End Sub

    Public Sub Clear()
        Points.Clear()
        chart.Invalidate()
    End Sub
End Class
