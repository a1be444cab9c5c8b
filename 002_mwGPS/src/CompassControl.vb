''' <summary>
''' Draws a compass in its own client area: a gray hub circle, a red needle, a black needle opposite
''' it, and optionally a light-blue fan 45 degrees either side of the red needle. NeedleDegrees is
''' the shared state. setCourse, and a click when ClickEnabled is set, rewrite it and repaint, and
''' Paint reads it. A click uses the position from the last MouseMove.
''' </summary>
Public Class CompassControl

    Public NeedleDegrees As Double = 180
    Public ClickEnabled As Boolean = False
    Dim MouseX As Integer
    Dim MouseY As Integer
    Dim DrawRange As Boolean = False

    ''' <summary>
    ''' Adds 180 and folds the result into 0..360, so Paint draws a course of 0 straight up and 90
    ''' to the right; e.g. 270 becomes 450, then 90, which points left.
    ''' </summary>
    Public Sub setCourse(ByVal Degrees As Double)
        NeedleDegrees = Degrees + 180
        While NeedleDegrees > 360
            NeedleDegrees = NeedleDegrees - 360
        End While
        While NeedleDegrees < 0
            NeedleDegrees = NeedleDegrees + 360
        End While


        Me.Refresh()
    End Sub

    Private Sub SetClickedCourse(ByVal Course As Double)
        ' Turns a screen angle, counterclockwise from the right, into needle degrees; clicking
        ' right of center gives 0, so -90, folded to 270, drawn pointing right.
        NeedleDegrees = -1 * Course - 90
        While NeedleDegrees > 360
            NeedleDegrees = NeedleDegrees - 360
        End While
        While NeedleDegrees < 0
            NeedleDegrees = NeedleDegrees + 360
        End While
        Me.Refresh()
    End Sub

    Private Sub CompassControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        If ClickEnabled Then

            Dim medX As Integer = CInt(Me.Width / 2)
            Dim medY As Integer = CInt(Me.Height / 2)
            ' A click exactly on the center gives a zero radius, so the divisions below yield NaN,
            ' no branch matches and the needle stays put.
            Dim Radius As Double = Math.Sqrt(Math.Pow(MouseX - medX, 2) + Math.Pow(MouseY - medY, 2))

            Dim X As Integer = (MouseX - medX)
            Dim Y As Integer = (medY - MouseY)

            Dim AlphaX As Double = Math.Acos(X / Radius) * 180 / Math.PI
            Dim AlphaY As Double = Math.Asin(Y / Radius) * 180 / Math.PI

            ' AlphaX is 0..180 and AlphaY's sign separates the upper from the lower half; both
            ' lower-half branches reduce to 360 - AlphaX, giving a full 0..360 angle. Clicking
            ' straight below: AlphaX 90, AlphaY -90, so 270, and the needle becomes 0, drawn
            ' pointing down.
            If AlphaX <= 90 And AlphaY >= 0 Then
                SetClickedCourse(AlphaX)
            ElseIf AlphaX >= 90 And AlphaY >= 0 Then
                SetClickedCourse(AlphaX)
            ElseIf AlphaX > 90 And AlphaY < 0 Then
                SetClickedCourse(AlphaX + 2 * (180 - AlphaX))
            ElseIf AlphaX <= 90 And AlphaY < 0 Then
                SetClickedCourse(360 - AlphaX)
            End If
        End If
    End Sub

    Private Sub CompassControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        MouseX = e.X
        MouseY = e.Y
    End Sub

    Private Sub CompassControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As Graphics = e.Graphics
        If DrawRange Then
            ' 181 rays half a degree apart, each a third of the size minus 10 pixels long.
            For i As Single = -45 To 45 Step 0.5
                g.DrawLine(Pens.LightBlue, CSng(Me.Width / 2), CSng(Me.Height / 2), CSng(Math.Cos((NeedleDegrees + i + 90) * Math.PI / 180) * ((Me.Width / 3) - 10) + (Me.Width / 2)), CSng(-Math.Sin((NeedleDegrees + i + 270) * Math.PI / 180) * ((Me.Height / 3) - 10) + (Me.Height / 2)))
            Next
        End If

        g.DrawArc(Pens.Gray, CSng(Me.Width / 2) - 10, CSng(Me.Height / 2) - 10, 20, 20, 0, 360)

        'x = Cos(alpha), y = -Sin(alpha)
        g.DrawLine(Pens.Red, CSng(Me.Width / 2), CSng(Me.Height / 2), CSng(Math.Cos((NeedleDegrees + 90) * Math.PI / 180) * Me.Width / 3 + (Me.Width / 2)), CSng(-Math.Sin((NeedleDegrees + 270) * Math.PI / 180) * Me.Height / 3 + (Me.Height / 2)))

        Dim OppositeNeedle As Double = NeedleDegrees + 180
        ' NeedleDegrees stays within 0..360, so one subtraction is enough.
        If OppositeNeedle > 360 Then
            OppositeNeedle = OppositeNeedle - 360
        End If
        g.DrawLine(Pens.Black, CSng(Me.Width / 2), CSng(Me.Height / 2), CSng(Math.Cos((OppositeNeedle + 90) * Math.PI / 180) * Me.Width / 3 + (Me.Width / 2)), CSng(-Math.Sin((OppositeNeedle + 270) * Math.PI / 180) * Me.Height / 3 + (Me.Height / 2)))
    End Sub

    Public Sub SetDrawRange(ByVal val As Boolean)
        DrawRange = val
        Me.Refresh()
    End Sub
End Class
