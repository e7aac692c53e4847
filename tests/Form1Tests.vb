' One test a job of ../shared/JOBS.md, through Form1 as the program makes it; run under Xvfb.
Public Class Form1Tests

    ''' <summary>
    ''' Every reflective lookup here (the hand fields, the Timer1 property, the protected On…
    ''' methods and CalcolaPunto) needs private or protected instance members, so they all share
    ''' these flags.
    ''' </summary>
    Private Const Privato As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Function Campo(ByVal f As Form1, ByVal nome As String) As Object
        Return GetType(Form1).GetField(nome, Privato).GetValue(f)
    End Function

    Private Shared Sub Solleva(ByVal c As Control, ByVal evento As String, ByVal e As EventArgs)
        ' Calling the protected On<evento> method raises the event exactly as Windows would, so
        ' Form1's own handlers run without real mouse input.
        GetType(Control).GetMethod("On" & evento, Privato).Invoke(c, New Object() {e})
    End Sub

    ' Tips of the second, minute and hour hands at time t, worked out here from the angles in JOBS.md.
    Private Shared Function Attese(ByVal t As DateTime) As String
        ' The centre is (100,100), and y grows downward, so subtracting 90 degrees puts zero at 12
        ' o'clock and angles turn clockwise.
        Dim punta = Function(gradi As Double, raggio As Integer) New Point(CInt(100 + raggio * Math.Cos(gradi * Math.PI / 180)), CInt(100 + raggio * Math.Sin(gradi * Math.PI / 180)))
        ' The hour hand gains 6 degrees for each full 12 minutes through integer division, so
        ' 10:36 adds 18 degrees.
        Return String.Join(" ", punta(6 * t.Second - 90, 70), punta(6 * t.Minute - 90, 60), punta(30 * t.Hour - 90 + 6 * (t.Minute \ 12), 40))
    End Function

    Private Shared Function Lancette(ByVal f As Form1) As String
        ' Comparing joined Point strings checks all three hands in one assertion.
        Return String.Join(" ", Campo(f, "puntoSecondi1"), Campo(f, "puntoMinuti1"), Campo(f, "puntoOre1"))
    End Function

    <Fact>
    Public Sub Avvio_MostraQuadranteIconaCerchioELancetteAllOraCorrente()
        Dim t0 As DateTime = DateTime.Now
        Using f As New Form1
            f.Show()
            ' Times taken before and after Show let the test pass even if the second changes while
            ' the form starts.
            Dim t1 As DateTime = DateTime.Now
            Dim timer As Timer = CType(GetType(Form1).GetProperty("Timer1", Privato).GetValue(f), Timer)

            Assert.Equal("MathClock", f.Text)
            Assert.Equal(FormBorderStyle.None, f.FormBorderStyle)
            Assert.Equal(New Size(205, 205), CType(f.Controls(0), PictureBox).Image.Size)
            Assert.Equal(Color.FromArgb(&H1E, &H2A, &H3A), f.Icon.ToBitmap().GetPixel(16, 16))
            Assert.True(f.Region.IsVisible(100, 100))
            ' The region is round, so the centre lies inside it and the corner at (3,3) falls
            ' outside.
            Assert.False(f.Region.IsVisible(3, 3))
            Assert.True(timer.Enabled)
            Assert.Equal(1000, timer.Interval)
            Assert.Contains(Lancette(f), {Attese(t0), Attese(t1)})
        End Using
    End Sub

    <Fact>
    Public Sub Tick_PortaLeLancetteAllOraNuova()
        Using f As New Form1
            f.Show()
            ' A real second-hand tip lies 70 pixels from the centre and is never (0,0), so an
            ' empty point shows that no tick has run yet.
            GetType(Form1).GetField("puntoSecondi1", Privato).SetValue(f, Point.Empty)
            Dim t0 As DateTime
            Dim limite As DateTime = DateTime.Now.AddSeconds(3)
            Do
                t0 = DateTime.Now
                ' DoEvents pumps the Windows Forms timer's messages on this thread; without it,
                ' Tick never fires.
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop While CType(Campo(f, "puntoSecondi1"), Point).IsEmpty AndAlso DateTime.Now < limite
            Assert.Contains(Lancette(f), {Attese(t0), Attese(DateTime.Now)})
        End Using
    End Sub

    <Fact>
    Public Sub Trascinamento_SoloColTastoSinistroSpostaLaFinestra()
        Using f As New Form1
            f.Show()
            f.Location = New Point(10, 10)
            Cursor.Position = New Point(300, 250)
            Solleva(f.Controls(0), "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 40, 30, 0))
            Solleva(f.Controls(0), "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 40, 30, 0))
            ' The window moves to the cursor minus the grab offset: (300−40, 250−30) = (260, 220).
            Assert.Equal(New Point(260, 220), f.Location)

            Cursor.Position = New Point(100, 100)
            Solleva(f.Controls(0), "MouseMove", New MouseEventArgs(MouseButtons.None, 0, 40, 30, 0))
            Assert.Equal(New Point(260, 220), f.Location)
        End Using
    End Sub

    <Fact>
    Public Sub DoppioClic_ChiudeLaFinestra()
        ' There is no Using here because the double-click disposes the form itself.
        Dim f As New Form1
        f.Show()
        Solleva(f.Controls(0), "DoubleClick", EventArgs.Empty)
        Assert.True(f.IsDisposed)
    End Sub

    ' The cases of CalcolaPunto's comments: second 15 points at 3 o'clock; at 10:36 the hour hand
    ' stands 18 degrees past the 10 (300 - 90 + 3 * 6 = 228 degrees), up and to the left.
    <Fact>
    Public Sub CalcolaPunto_SecondoQuindiciEOraDieciETrentasei()
        Using f As New Form1
            Dim calcola As MethodInfo = GetType(Form1).GetMethod("CalcolaPunto", Privato)
            Assert.Equal(New Point(170, 100), calcola.Invoke(f, New Object() {6 * 15 - 90, 70}))
            ' At 228 degrees with radius 40, the result is (100−26.8, 100−29.7), which rounds to
            ' (73, 70).
            Assert.Equal(New Point(73, 70), calcola.Invoke(f, New Object() {30 * 10 - 90 + (36 \ 12) * 6, 40}))
        End Using
    End Sub

End Class
