' Stand-in for the outside WinControls.Tracker control, which can't be had here: a control that
' records Value every RefreshingTime milliseconds and paints the recent values as a graph scaled
' from Minimum to Maximum, with lines at UpperRange and LowerRange.
Namespace WinControls
    Public Class Tracker
        Inherits Control

        Private WithEvents tmrRecord As New Timer
        Private ReadOnly values As New Collections.Generic.List(Of Integer)
        Private iMaximum As Integer = 100
        Private iMinimum As Integer = 0

        Public Property Value As Integer
        Public Property UpperRange As Integer
        Public Property LowerRange As Integer

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            BackColor = Color.Black
            tmrRecord.Interval = 1000
            tmrRecord.Enabled = True
        End Sub

        Public Property RefreshingTime As Integer
            Get
                Return tmrRecord.Interval
            End Get
            Set(ByVal value As Integer)
                tmrRecord.Interval = value
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return iMaximum
            End Get
            Set(ByVal value As Integer)
                iMaximum = value
                Invalidate()
            End Set
        End Property

        Public Property Minimum As Integer
            Get
                Return iMinimum
            End Get
            Set(ByVal value As Integer)
                iMinimum = value
                Invalidate()
            End Set
        End Property

        Private Sub tmrRecord_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrRecord.Tick
            values.Add(Value)
            ' Keeps one value for every 4 pixels of width.
            If values.Count > Math.Max(2, Width \ 4) Then values.RemoveAt(0)
            Invalidate()
        End Sub

        Private Function ToY(ByVal v As Integer) As Single
            Dim range As Integer = Math.Max(1, iMaximum - iMinimum)
            Dim clipped As Integer = Math.Min(Math.Max(v, iMinimum), iMaximum)
            Return CSng(Height - 1 - (clipped - iMinimum) * (Height - 1) / range)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.DrawLine(Pens.Red, 0, ToY(UpperRange), Width, ToY(UpperRange))
            g.DrawLine(Pens.Yellow, 0, ToY(LowerRange), Width, ToY(LowerRange))
            For i As Integer = 1 To values.Count - 1
                g.DrawLine(Pens.Lime, (i - 1) * 4, ToY(values(i - 1)), i * 4, ToY(values(i)))
            Next
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then tmrRecord.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
