' Stand-in for the AxcstSlider ActiveX slider gauge: there is no COM here, so this is a plain
' Windows Forms control with the members the program uses. It shows its value as a bar with the
' number. The operator moves it with the mouse or the arrow keys, which raises Change; setting
' Value from code does not.
Imports System.ComponentModel

Namespace Global.AxcstSlider

    Public Class AxSlider
        Inherits Control
        Implements ISupportInitialize

        Private SliderValue As Double
        Private SliderMax As Double = 10

        Public Event ResizeEvent(ByVal sender As Object, ByVal e As EventArgs)
        Public Event Change(ByVal sender As Object, ByVal e As EventArgs)

        Public Property OcxState As AxHost.State
        Public Property TicMaxNumber As Integer
        Public Property TicLineNum As Integer
        Public Property TicEnd As Integer
        Public Property OnColor As Color = Color.Lime
        Public Property DigitalColor As Color = Color.Black

        Public Sub New()
            SetStyle(ControlStyles.Selectable Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Value As Double
            Get
                Return SliderValue
            End Get
            Set(ByVal NewValue As Double)
                SliderValue = NewValue
                Invalidate()
            End Set
        End Property

        Public Property Max As Double
            Get
                Return SliderMax
            End Get
            Set(ByVal NewMax As Double)
                SliderMax = NewMax
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' An operator's move: the value is kept within 0 to Max and Change is raised.
        Private Sub MoveTo(ByVal NewValue As Double)
            Value = Math.Max(0, Math.Min(SliderMax, Math.Round(NewValue)))
            RaiseEvent Change(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            MoveTo(e.X / Math.Max(1, Width) * SliderMax)
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Return keyData = Keys.Left OrElse keyData = Keys.Right OrElse keyData = Keys.Up OrElse keyData = Keys.Down OrElse MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Up Then
                MoveTo(SliderValue + 1)
            ElseIf e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Down Then
                MoveTo(SliderValue - 1)
            End If
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            RaiseEvent ResizeEvent(Me, e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim Share As Double = 0
            If SliderMax > 0 Then
                Share = Math.Max(0, Math.Min(1, SliderValue / SliderMax))
            End If
            Using Bar As New SolidBrush(OnColor)
                e.Graphics.FillRectangle(Bar, 0, 0, CSng(Width * Share), Height)
            End Using
            e.Graphics.DrawRectangle(Pens.Black, 0, 0, Width - 1, Height - 1)
            TextRenderer.DrawText(e.Graphics, SliderValue.ToString(), Font, ClientRectangle, DigitalColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

    End Class

End Namespace
