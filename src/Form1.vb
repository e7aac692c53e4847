''' <summary>
''' Shows an analog clock in a circular borderless window, refreshed once per second by the timer.
''' Load and each Tick convert the current time into start and end points for the three hands,
''' stored in the form's fields, and then the Paint handler draws them. Every angle has 90 degrees
''' subtracted so that zero points up, because screen Y grows downward. Pressing and dragging with
''' the left button moves the window, and a double-click closes it.
''' </summary>
Public Class Form1

    Dim puntoSecondi1 As New Point
    Dim puntoSecondi2 As New Point
    Dim puntoMinuti1 As New Point
    Dim puntoMinuti2 As New Point
    Dim puntoOre1 As New Point
    Dim puntoOre2 As New Point
    Dim posX As Integer
    Dim posY As Integer
    Dim penna As New Pen(Color.WhiteSmoke, 4)
    Dim penna1 As New Pen(Color.Red, 2)
    Dim inc As Integer = 0

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim percorso As New Drawing2D.GraphicsPath

        Timer1.Interval = 1000
        Timer1.Enabled = True
        penna.EndCap = Drawing2D.LineCap.Triangle

        percorso.AddEllipse(0, 0, 199, 199)
        Me.Region = New Region(percorso)
        percorso.Dispose()

        puntoSecondi1 = CalcolaPunto(6 * System.DateTime.Now.Second - 90, 70)
        ' The inner point at radius 6 makes each hand start slightly off-centre, pointing the same
        ' way as its tip.
        puntoSecondi2 = CalcolaPunto(6 * System.DateTime.Now.Second - 90, 6)
        puntoMinuti1 = CalcolaPunto(6 * System.DateTime.Now.Minute - 90, 60)
        puntoMinuti2 = CalcolaPunto(6 * System.DateTime.Now.Minute - 90, 6)
        ' The hour hand moves 6 degrees per 12 minutes, so at 3:30 inc is 2 and the angle is
        ' 90-90+12 = 12 degrees.
        inc = System.DateTime.Now.Minute \ 12
        puntoOre1 = CalcolaPunto(30 * System.DateTime.Now.Hour - 90 + inc * 6, 40)
        puntoOre2 = CalcolaPunto(30 * System.DateTime.Now.Hour - 90 + inc * 6, 6)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        puntoSecondi1 = CalcolaPunto(6 * System.DateTime.Now.Second - 90, 70)
        puntoSecondi2 = CalcolaPunto(6 * System.DateTime.Now.Second - 90, 6)
        puntoMinuti1 = CalcolaPunto(6 * System.DateTime.Now.Minute - 90, 60)
        puntoMinuti2 = CalcolaPunto(6 * System.DateTime.Now.Minute - 90, 6)
        inc = System.DateTime.Now.Minute \ 12
        puntoOre1 = CalcolaPunto(30 * System.DateTime.Now.Hour - 90 + inc * 6, 40)
        puntoOre2 = CalcolaPunto(30 * System.DateTime.Now.Hour - 90 + inc * 6, 6)
        ' Refresh repaints right away, so the hands move each second.
        PBClock.Refresh()

    End Sub

    Private Function CalcolaPunto(ByVal angolo As Single, ByVal raggio As Integer) As System.Drawing.Point
        Dim punto As New Point

        angolo = angolo * Math.PI / 180
        ' The Double is rounded into the Integer field. At second 0 (-90 degrees), radius 70 gives
        ' (100, 30), straight above the centre (100,100) of the 200-pixel ellipse.
        punto.X = (raggio * Math.Cos(angolo)) + 100
        punto.Y = (raggio * Math.Sin(angolo)) + 100
        CalcolaPunto = punto
    End Function

    Private Sub PBClock_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBClock.DoubleClick
        Me.Close()
    End Sub

    Private Sub PBClock_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PBClock.Paint

        Dim grafico As Graphics
        grafico = e.Graphics

        grafico.DrawLine(penna1, puntoSecondi2.X, puntoSecondi2.Y, puntoSecondi1.X, puntoSecondi1.Y)
        grafico.DrawLine(penna, puntoMinuti2.X, puntoMinuti2.Y, puntoMinuti1.X, puntoMinuti1.Y)
        grafico.DrawLine(penna, puntoOre2.X, puntoOre2.Y, puntoOre1.X, puntoOre1.Y)

    End Sub

    Private Sub PBClock_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBClock.MouseMove

        If e.Button = MouseButtons.Left Then
            Dim mousePos As Point = Windows.Forms.Control.MousePosition
            ' The stored negative grab offset keeps the cursor over the same spot of the clock
            ' while it moves.
            mousePos.Offset(posX, posY)
            CType(sender, PictureBox).FindForm().Location = mousePos
        End If

    End Sub

    Private Sub PBClock_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBClock.MouseDown

        posX = -e.X
        posY = -e.Y

    End Sub

End Class
