' Stand-in for the AxcstMeter ActiveX meter gauge: there is no COM here, so this is a plain
' Windows Forms control with the members the program uses. It shows a needle across PanelMin to
' PanelMax, with the value and the caption written under it.
Imports System.ComponentModel

Namespace Global.AxcstMeter

    Public Class AxMeter
        Inherits Control
        Implements ISupportInitialize

        Private MeterValue As Double
        Private MeterCaption As String = ""

        Public Event ResizeEvent(ByVal sender As Object, ByVal e As EventArgs)

        Public Property OcxState As AxHost.State
        Public Property TicMaxNumber As Double
        Public Property TicMinNumber As Double
        Public Property PanelMax As Double = 1000
        Public Property PanelMin As Double = -1000

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property HandValue As Double
            Get
                Return MeterValue
            End Get
            Set(ByVal NewValue As Double)
                MeterValue = NewValue
                Invalidate()
            End Set
        End Property

        Public Property CaptionText As String
            Get
                Return MeterCaption
            End Get
            Set(ByVal NewCaption As String)
                MeterCaption = NewCaption
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            RaiseEvent ResizeEvent(Me, e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim Share As Double = 0.5
            If PanelMax > PanelMin Then
                Share = Math.Max(0, Math.Min(1, (MeterValue - PanelMin) / (PanelMax - PanelMin)))
            End If
            ' The needle sweeps from the left (PanelMin) over the top to the right (PanelMax).
            Dim Angle As Double = Math.PI * (1 - Share)
            Dim Radius As Single = Math.Min(Width / 2.0F, Height * 0.7F) - 4
            Dim Centre As New PointF(Width / 2.0F, Height * 0.75F)
            e.Graphics.DrawArc(Pens.Black, Centre.X - Radius, Centre.Y - Radius, 2 * Radius, 2 * Radius, 180, 180)
            Using Needle As New Pen(Color.Red, 2)
                e.Graphics.DrawLine(Needle, Centre, New PointF(Centre.X + CSng(Radius * Math.Cos(Angle)), Centre.Y - CSng(Radius * Math.Sin(Angle))))
            End Using
            Dim Bottom As New Rectangle(0, CInt(Centre.Y), Width, Height - CInt(Centre.Y))
            TextRenderer.DrawText(e.Graphics, MeterCaption & " " & MeterValue.ToString(), Font, Bottom, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

    End Class

End Namespace
