' Animates a body moving on a Kepler ellipse next to a model built from two deferent circles, an
' optional equant and an epicycle, and measures how far the model strays from the ellipse. A 50 ms
' timer advances a tick counter. ReCalculate turns that counter into angles and positions held in
' shared fields, then invalidates the picture boxes, whose Paint handlers draw only from those
' fields. The mode radio buttons run SetMode, which loads each body's radii, period ratio and
' eccentricity and resets the counter and the discrepancy extremes. The other control handlers
' change one parameter or reset the extremes between ticks, and the fourth mode skips the fit and
' only advances one angle for a nested-shell diagram.
Imports System.Math

Public Class Form1

    ''' <summary>
    ''' Trail bitmap; its 600 by 400 size matches the bounds Plot checks and the 300,200 centre used
    ''' when plotting.
    ''' </summary>
    Private Background As New Bitmap(600, 400)
    Private running As Boolean = True
    ''' <summary>
    ''' Compared against the literal strings "Moon", "Venus", "Mars" and "The lot" throughout.
    ''' </summary>
    Private mode As String
    ''' <summary>
    ''' Seconds of nominal timer time for theta1 to make one turn; with the 50 ms interval that is
    ''' 200 ticks.
    ''' </summary>
    Private period As Double = 10.0
    Private eccentricity As Double
    ''' <summary>
    ''' Model coordinates with y up: K is the ellipse position, B the point on the second deferent,
    ''' D the point on the first deferent, E the epicycle vector and P the summed model position.
    ''' </summary>
    Private Kx, Ky, Bx, By, Dx, Dy, Ex1, Ey1, Px, Py As Double
    ''' <summary>
    ''' Current pen position for the DrawLine chain; each chain resets it to the origin first.
    ''' </summary>
    Private ox, oy As Integer
    Private EccentricAnomaly, TrueAnomaly As Double
    Private deferent1, deferent2 As Integer
    Private theta1, theta2 As Double
    ''' <summary>
    ''' theta2 is theta1 divided by this, so a ratio of 0.5 turns the second deferent twice as fast.
    ''' </summary>
    Private ratio As Double
    ''' <summary>
    ''' offsetfraction is the NumericUpDown3 percentage over 100, and offset is that fraction of
    ''' deferent1 in pixels.
    ''' </summary>
    Private offsetfraction, offset As Double
    Private Equant As Boolean
    Private epicycle1 As Double
    ''' <summary>
    ''' antiphase1 is +1 or -1 and flips the epicycle vector; frequency1 is the whole number of
    ''' epicycle turns per deferent turn.
    ''' </summary>
    Private antiphase1, frequency1 As Integer
    Private dashedpen As New Pen(Color.Red, 1)

    'Used for displaying the discrepancy plot
    Private AngDisc, AngDiscMax, AngDiscMin As Double
    ''' <summary>
    ''' Every reset sets the extremes to zero, so Max never falls below 0 and Min never rises above
    ''' 0.
    ''' </summary>
    Private RadDisc, RadDiscMax, RadDiscMin As Double

    'Used for displaying the Extra Page
    Private Pmoon As Double = 0.08
    ''' <summary>
    ''' Periods relative to the Sun's, epicycle radius ratios and pixel radii of the shell diagram
    ''' drawn in PictureBox3.
    ''' </summary>
    Private Pvenus As Double = 0.615
    Private Psun As Double = 1.0
    Private Pmars As Double = 1.9
    Private Rvenus As Double = 0.72
    Private Rmars As Double = 1.5
    Private Dmoon As Integer = 6
    Private Dvenus As Integer = 24
    Private Dsun As Integer = 44
    Private Dmars As Integer = 100
    Private Douter As Integer = 260

    'Timer
    Private time As Integer = 0

    ''' <summary>
    ''' Checking RadioButton1 raises its CheckedChanged when it was unchecked, which runs SetMode
    ''' and gives mode, the radii and eccentricity their first values before the timer starts.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Initialise some values
        dashedpen.DashStyle = Drawing2D.DashStyle.Dash
        RadioButton1.Checked = True
        CheckBox7.Checked = False
        Equant = False
        ' The epicycle starts in phase with frequency 0, so it is a fixed vector along +x until
        ' NumericUpDown1 or CheckBox3 change it.
        antiphase1 = 1
        frequency1 = 0

        'Start Main Timer
        PictureBox1.BackgroundImage = Background
        ' 50 ms ticks give about 20 recalculations per second.
        Timer1.Interval = 50
        Timer1.Start()

    End Sub

    ''' <summary>
    ''' Translates to 300,200 and flips y, so model coordinates with y up land on the same pixels
    ''' Plot uses (x+300, 200-y). Each branch draws the circles, then a red chain of legs from Earth
    ''' at the origin out to the model position, then the real and model bodies.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        e.Graphics.TranslateTransform(300, 200)
        e.Graphics.ScaleTransform(1, -1)
        Dim outer, inner As Integer
        ' outer and inner are marker radii in pixels, chosen per body.
        Select Case mode
            Case "Moon"
                outer = 10
                inner = 4
                FillCircle(e.Graphics, Brushes.Aqua, 0, 0, 20)
                ' For the Moon deferent2 is 0, so B is the origin and is left out of the drawing;
                ' the chain ends at D+E-offset, which is P.
                DrawCircle(e.Graphics, Pens.Blue, -offset, 0, deferent1)
                If Equant Then
                    ' Line from the equant at twice the offset to the model body; the Equant block
                    ' in ReCalculate makes D move uniformly in angle as seen from this point.
                    e.Graphics.DrawLine(Pens.Violet, CSng(-2 * offset), 0, CSng(Dx + Ex1 - offset), CSng(Dy + Ey1))
                    FillCircle(e.Graphics, Brushes.Violet, -2 * offset, 0, 4)
                End If
                DrawCircle(e.Graphics, Pens.Blue, Dx - offset, Dy, epicycle1)
                FillCircle(e.Graphics, Brushes.White, Kx, Ky, outer)
                DrawCircle(e.Graphics, Pens.LightGray, Px, Py, outer)
                ' Restart the chain at Earth, because DrawLine always continues from the previous
                ' end point.
                ox = 0 : oy = 0
                DrawLine(e.Graphics, dashedpen, -offset, 0)
                DrawLine(e.Graphics, Pens.Red, Dx - offset, Dy)
                DrawLine(e.Graphics, Pens.Red, Dx + Ex1 - offset, Dy + Ey1)
            Case "Mars"
                outer = 4
                inner = 6
                ox = 0 : oy = 0
                FillCircle(e.Graphics, Brushes.Aqua, 0, 0, outer)
                ' Both branches reach the same point B+D-offset, since the order of a vector sum
                ' does not change it; CheckBox2 only swaps which deferent is drawn about Earth and
                ' which rides on it.
                If CheckBox2.Checked Then
                    DrawCircle(e.Graphics, Pens.Blue, 0, 0, deferent2)
                    DrawCircle(e.Graphics, Pens.Blue, Bx - offset, By, deferent1)
                    If Equant Then
                        e.Graphics.DrawLine(Pens.Violet, CSng(Bx - 2 * offset), CSng(By), CSng(Bx + Dx + Ex1 - offset), CSng(By + Dy + Ey1))
                        FillCircle(e.Graphics, Brushes.Violet, Bx - 2 * offset, By, 4)
                    End If
                    DrawLine(e.Graphics, Pens.Red, Bx, By)
                    DrawLine(e.Graphics, dashedpen, Bx - offset, By)
                Else
                    DrawCircle(e.Graphics, Pens.Blue, -offset, 0, deferent1)
                    DrawCircle(e.Graphics, Pens.Blue, Dx - offset, Dy, deferent2)
                    If Equant Then
                        e.Graphics.DrawLine(Pens.Violet, CSng(-2 * offset), 0, CSng(Dx + Ex1 - offset), CSng(Dy + Ey1))
                        FillCircle(e.Graphics, Brushes.Violet, -2 * offset, 0, 4)
                    End If
                    DrawLine(e.Graphics, dashedpen, -offset, 0)
                    DrawLine(e.Graphics, Pens.Red, Dx - offset, Dy)
                End If
                DrawLine(e.Graphics, Pens.Red, Bx + Dx - offset, By + Dy)
                DrawLine(e.Graphics, Pens.Red, Bx + Dx + Ex1 - offset, By + Dy + Ey1)
                DrawLine(e.Graphics, Pens.Red, Px, Py)
                DrawCircle(e.Graphics, Pens.Blue, Bx + Dx - offset, By + Dy, epicycle1)
                FillCircle(e.Graphics, Brushes.Orange, Kx, Ky, outer)
                DrawCircle(e.Graphics, Pens.Orange, Px, Py, outer)
                ' The Sun marker sits on the line from Earth to B, at 1/2.6 of its length.
                FillCircle(e.Graphics, Brushes.Yellow, Bx / 2.6, By / 2.6, inner)
            Case "Venus"
                outer = 4
                inner = 10
                ox = 0 : oy = 0
                FillCircle(e.Graphics, Brushes.Aqua, 0, 0, outer)
                DrawCircle(e.Graphics, Pens.Blue, -offset, 0, deferent1)
                DrawCircle(e.Graphics, Pens.Blue, Dx - offset, Dy, deferent2)
                If Equant Then
                    e.Graphics.DrawLine(Pens.Violet, CSng(-2 * offset), 0, CSng(Dx + Ex1 - offset), CSng(Dy + Ey1))
                    FillCircle(e.Graphics, Brushes.Violet, -2 * offset, 0, 4)
                End If
                DrawLine(e.Graphics, dashedpen, -offset, 0)
                DrawLine(e.Graphics, Pens.Red, Dx - offset, Dy)
                DrawLine(e.Graphics, Pens.Red, Bx + Dx - offset, By + Dy)
                DrawLine(e.Graphics, Pens.Red, Bx + Dx + Ex1 - offset, By + Dy + Ey1)
                DrawLine(e.Graphics, Pens.Red, Px, Py)
                DrawCircle(e.Graphics, Pens.Blue, Bx + Dx - offset, By + Dy, epicycle1)
                FillCircle(e.Graphics, Brushes.White, Kx, Ky, outer)
                DrawCircle(e.Graphics, Pens.White, Px, Py, outer)
                FillCircle(e.Graphics, Brushes.Yellow, 2 * Dx - offset, 2 * Dy, inner)
        End Select

        'Plot the discrepancy plot
        If CheckBox1.Checked Then
            Plot(Kx + 300, -Ky + 200)
            Plot(Px + 300, -Py + 200)
        End If

    End Sub

    ''' <summary>
    ''' Discrepancy strip with its origin at 300,60 and grid lines every 40 px from -200 to 200.
    ''' 7200/Pi is 180/Pi times 40, so each grid step is one degree and the strip spans ±5 degrees;
    ''' e.g. AngDisc 0.01 rad is 0.573 degrees, or about 22.9 px. The filled disc (real body) stays
    ''' at the centre and the outline shows the model displaced.
    ''' </summary>
    Private Sub PictureBox2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox2.Paint

        With e.Graphics
            Dim outer As Integer

            .TranslateTransform(300, 60)
            For i As Integer = -200 To 200 Step 40
                .DrawLine(Pens.LightGray, i, -50, i, 50)
            Next i
            Using labelfont As New Font("Ariel", 12)
                .DrawString("LEAD", labelfont, Brushes.White, -290, -40)
                .DrawString("LAG", labelfont, Brushes.White, 246, -40)
            End Using
            Select Case mode
                Case "Moon"
                    outer = 10
                    .FillEllipse(Brushes.White, -outer, -outer, 2 * outer, 2 * outer)
                    .DrawEllipse(Pens.LightGray, CSng(7200 / Pi * AngDisc - outer), -outer, 2 * outer, 2 * outer)
                Case "Mars"
                    outer = 5
                    .FillEllipse(Brushes.Orange, -outer, -outer, 2 * outer, 2 * outer)
                    .DrawEllipse(Pens.Orange, CSng(7200 / Pi * AngDisc - outer), -outer, 2 * outer, 2 * outer)
                Case "Venus"
                    outer = 5
                    .FillEllipse(Brushes.White, -outer, -outer, 2 * outer, 2 * outer)
                    .DrawEllipse(Pens.White, CSng(7200 / Pi * AngDisc - outer), -outer, 2 * outer, 2 * outer)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Shell diagram with its origin at 300,274 and y flipped. Fills run largest first, so each
    ''' later shell or body paints over the earlier ones, and every position depends on theta1
    ''' alone.
    ''' </summary>
    Private Sub PictureBox3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox3.Paint

        Dim outer, inner As Integer
        With e.Graphics
            .TranslateTransform(300, 274)
            .ScaleTransform(1, -1)

            'Shells of the outer sphere, the Sun and the Moon
            Using shell As New SolidBrush(Color.FromArgb(64, 80, 64))
                FillCircle(e.Graphics, shell, 0, 0, Douter)
            End Using
            Using shell As New SolidBrush(Color.FromArgb(80, 96, 80))
                FillCircle(e.Graphics, shell, 0, 0, Dsun)
            End Using
            Using shell As New SolidBrush(Color.FromArgb(112, 128, 112))
                FillCircle(e.Graphics, shell, 0, 0, Dmoon)
            End Using
            outer = 2
            inner = 4


            ' Mars is a term at angle theta1 plus a term of radius Dmars*Rmars at theta1/Pmars;
            ' the shell disc is centred on the slow term with radius Dmars, so Mars always sits on
            ' its rim.
            Dim mx As Double = Dmars * (Cos(theta1) + Rmars * Cos(theta1 / Pmars))
            Dim my As Double = Dmars * (Sin(theta1) + Rmars * Sin(theta1 / Pmars))
            Using shell As New SolidBrush(Color.FromArgb(88, 104, 88))
                FillCircle(e.Graphics, shell, Dmars * Rmars * Cos(theta1 / Pmars), Dmars * Rmars * Sin(theta1 / Pmars), Dmars)
            End Using
            FillCircle(e.Graphics, Brushes.Orange, mx, my, outer)

            ' The Sun circles at angle theta1, the same angle as the Venus disc centre and the
            ' fast term of Mars.
            Dim sx As Double = Dsun * Cos(theta1)
            Dim sy As Double = Dsun * Sin(theta1)
            FillCircle(e.Graphics, Brushes.Yellow, sx, sy, inner)

            ' Venus is a centre at radius Dvenus and angle theta1 plus a term of radius
            ' Dvenus*Rvenus at theta1/Pvenus; the disc about that centre keeps Venus on its rim.
            Dim vx As Double = Dvenus * (Cos(theta1) + Rvenus * Cos(theta1 / Pvenus))
            Dim vy As Double = Dvenus * (Sin(theta1) + Rvenus * Sin(theta1 / Pvenus))
            Using shell As New SolidBrush(Color.FromArgb(104, 120, 104))
                FillCircle(e.Graphics, shell, Dvenus * Cos(theta1), Dvenus * Sin(theta1), Dvenus * Rvenus)
            End Using
            FillCircle(e.Graphics, Brushes.White, vx, vy, outer)

            ' The Moon's angle theta1/Pmoon makes 12.5 turns per Sun turn.
            Dim mox As Double = Dmoon * Cos(theta1 / Pmoon)
            Dim moy As Double = Dmoon * Sin(theta1 / Pmoon)
            FillCircle(e.Graphics, Brushes.White, mox, moy, outer)
            FillCircle(e.Graphics, Brushes.Aqua, 0, 0, inner)
        End With

    End Sub

    ''' <summary>
    ''' All positions are recomputed from time rather than accumulated, so pausing or zeroing time
    ''' leaves no drift.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'Supports the main subroutine
        time += 1
        ReCalculate()
    End Sub

    ''' <summary>
    ''' Recomputes the shared fields for the current time, then only invalidates; the Paint handlers
    ''' do the drawing. In "The lot" only theta1 is used, and the discrepancy labels are blanked.
    ''' </summary>
    Private Sub ReCalculate()
        Dim ttheta, r, x, y, Q As Double

        'Angle in radians
        If mode = "The lot" Then

            ' theta1 = 2π·time·interval/(1000·period); with 50 ms and period 10, time 100 is 5 s
            ' and gives theta1 = π.
            theta1 = 2 * Pi * time * Timer1.Interval / (1000 * period)
            Label7.Text = ""
            Label8.Text = ""
            Label9.Text = ""
            Label10.Text = ""
            Label11.Text = ""
            Label12.Text = ""

        Else

            ' Offset and epicycle size are read from the spin boxes on every call, so a change
            ' shows on the next call.
            offsetfraction = CDbl(NumericUpDown3.Value / 100)
            offset = offsetfraction * deferent1
            Label2.Text = "Offset fraction =" & Str(NumericUpDown3.Value) & " %"

            ' Epicycle radius as a percentage of deferent1; e.g. 10 with deferent1 at 160 gives 16
            ' px.
            epicycle1 = CDbl(NumericUpDown4.Value * deferent1 / 100)
            Label3.Text = "Epicycle radius =" & Str(NumericUpDown4.Value) & " %"

            theta1 = 2 * Pi * time * Timer1.Interval / (1000 * period)
            theta2 = theta1 / ratio

            'True position on the ellipse from Kepler's equation
            EccentricAnomaly = Kepler(theta1)
            ' Kepler gives the eccentric anomaly for mean anomaly theta1. These two lines split
            ' tan(ν/2) = sqrt((1+e)/(1-e))·tan(E/2) into a numerator and a denominator, so that
            ' ArcTangent, which takes y first, keeps the quadrant.
            y = Math.Sqrt(1 - eccentricity) * Math.Cos(EccentricAnomaly / 2)
            x = Math.Sqrt(1 + eccentricity) * Math.Sin(EccentricAnomaly / 2)
            TrueAnomaly = 2 * ArcTangent(x, y)
            ' Twice ArcTangent can reach ±2π; these two steps fold it back into -π..π.
            If TrueAnomaly > Pi Then TrueAnomaly -= 2 * Pi
            If TrueAnomaly < -Pi Then TrueAnomaly += 2 * Pi
            ' Focal radius of the ellipse with semi-major axis deferent1; for e 0.055 and ν 0 it
            ' is 160·0.945 ≈ 151.2, the nearest point.
            r = deferent1 * (1 - eccentricity ^ 2) / (1 + eccentricity * Math.Cos(TrueAnomaly))

            'Centre of epicycle
            Bx = -deferent2 * Math.Cos(theta2) '(+) Lead - relative to Earth
            ' B lies on a circle of radius deferent2 turning at theta2, on the side opposite angle
            ' theta2 because of the minus signs; the ellipse's focus is moved to B.
            By = -deferent2 * Math.Sin(theta2)
            Kx = r * Math.Cos(TrueAnomaly) + Bx
            Ky = r * Math.Sin(TrueAnomaly) + By

            'Once the orbit has been modified by the equant, nothing else need change
            If Equant Then
                ' Finds D on the circle of radius deferent1 about the origin whose direction from
                ' (-offset,0) is theta1. Q is the positive root of Q² - 2tQ - (1 - f²) = 0 with t
                ' = f·cosθ, which makes |D| = deferent1; after the drawing's -offset shift that
                ' point is the equant at -2·offset. E.g. f 0.1 and θ 0 give Q 1.1 and D =
                ' (deferent1, 0); with f 0, Q is 1 and this matches the Else branch.
                ttheta = offsetfraction * Math.Cos(theta1)
                Q = ttheta + Math.Sqrt(ttheta * ttheta + 1 - offsetfraction * offsetfraction)
                Dx = deferent1 * (Q * Math.Cos(theta1) - offsetfraction)
                Dy = deferent1 * Q * Math.Sin(theta1)
            Else
                Dx = deferent1 * Math.Cos(theta1)
                Dy = deferent1 * Math.Sin(theta1)
            End If

            'Position of Epicycle at the centre of the deferent.
            Ex1 = antiphase1 * epicycle1 * Math.Cos(frequency1 * theta1)
            ' With frequency 0 the vector is fixed along +x, or -x when antiphase1 is -1.
            ' Frequency n turns it n times per deferent turn, and negative values turn it the
            ' other way.
            Ey1 = antiphase1 * epicycle1 * Math.Sin(frequency1 * theta1)

            'NEW method - 14/1/03
            Px = Bx + Dx + Ex1 - offset
            ' The model position sums the second deferent, first deferent and epicycle, shifted
            ' left by the offset like the drawn deferent.
            Py = By + Dy + Ey1

            'Amended 28/1/03
            AngDisc = ArcTangent(Ky, Kx) - ArcTangent(Py, Px)
            ' Real minus model longitude, wrapped into -π..π so that crossing the ±π seam does not
            ' show as a jump of nearly 2π.
            If AngDisc > Pi Then AngDisc -= 2 * Pi
            If AngDisc < -Pi Then AngDisc += 2 * Pi
            ' Positive when the model is farther from Earth than the real body.
            RadDisc = Sqrt(Py * Py + Px * Px) - Sqrt(Ky * Ky + Kx * Kx)

            'Track the extremes of the discrepancy
            If AngDisc > AngDiscMax Then AngDiscMax = AngDisc
            If AngDisc < AngDiscMin Then AngDiscMin = AngDisc
            If RadDisc > RadDiscMax Then RadDiscMax = RadDisc
            If RadDisc < RadDiscMin Then RadDiscMin = RadDisc

            'Plot the discrepancy plot
            'errors is plotted as a variation in longitude in degrees
            Label7.Text = "Angular discrepancy = " & Format(180 * AngDisc / Pi, ".00")
            ' Angles are shown in degrees and radii in percent of deferent1, so the three bodies'
            ' different pixel scales compare.
            Label8.Text = "Max: " & Format(180 * AngDiscMax / Pi, ".00")
            Label9.Text = "Min: " & Format(180 * AngDiscMin / Pi, ".00") & " degrees"
            Label10.Text = "Radial discrepancy = " & Format(100 * RadDisc / deferent1, ".00")
            Label11.Text = "Max: " & Format(100 * RadDiscMax / deferent1, ".00")
            Label12.Text = "Min: " & Format(100 * RadDiscMin / deferent1, ".00") & " %"

        End If

        'Draw the picture
        If mode = "The lot" Then
            ' Only the visible boxes are invalidated; PictureBox1 also shows the trail bitmap as
            ' its background image.
            PictureBox3.Invalidate()
        Else
            PictureBox1.Invalidate() 'This page is paint on top of the other two
            PictureBox2.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Handles all four buttons, so it runs both for the button being unchecked and for the one
    ''' being checked; SetMode reads only the current states.
    ''' </summary>
    Private Sub ModeButtonsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged
        SetMode()
    End Sub

    Private Sub SetMode()

        ' Select Case True takes the first checked button, in this order.
        Select Case True
            Case RadioButton1.Checked 'Moon
                mode = "Moon"
                CheckBox2.Hide()
                GroupBox2.Show()
                GroupBox3.Show()
                CheckBox1.Show()
                PictureBox1.Show()
                PictureBox2.Show()
                PictureBox3.Hide()
                ' Moon has no second deferent (radius 0, ratio 1), so B stays at the origin.
                deferent1 = 160 : deferent2 = 0 : ratio = 1
                NumericUpDown6.Value = 5.5D
                ' Set directly as well as through NumericUpDown6_ValueChanged, because that event
                ' does not fire when the value is already 5.5.
                eccentricity = CDbl(Decimal.Divide(NumericUpDown6.Value, 100))
                ' Zeroing the sliders only sets their values; the spin boxes are synced to them
                ' after the Select.
                TrackBar2.Value = 0
                TrackBar3.Value = 0
                With RichTextBox1
                    .Text = "     The blue disc is the Earth, the white disc is real Moon while " & _
                            "the grey circle is the simulated Moon. The eccentricity of " & _
                            "the Moon's orbit is 5.5%"
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     In order to model an elliptical orbit, the deferent must be " & _
                            "given a significant offset. Try a value equal to the eccentricity."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     Now click on the 'Equant' box and note the dramatic improvement."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     See if you can achieve the same result without using an Equant, using epicycles instead."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     (Epicycles with negative frequency rotate in the opposite direction. The size of the epicycle is expressed as a percentage of the deferent."

                End With

            Case RadioButton2.Checked 'Venus
                mode = "Venus"
                CheckBox2.Hide()
                GroupBox2.Show()
                GroupBox3.Show()
                CheckBox1.Show()
                PictureBox1.Show()
                PictureBox2.Show()
                PictureBox3.Hide()
                ' Venus: the second deferent turns at theta1/0.615.
                deferent1 = 100 : deferent2 = 72 : ratio = Pvenus
                NumericUpDown6.Value = 1.6D
                eccentricity = CDbl(Decimal.Divide(NumericUpDown6.Value, 100))
                TrackBar2.Value = 0
                TrackBar3.Value = 0
                With RichTextBox1
                    .Text = "     The blue disc is the Earth, the white disc is the real Venus " & _
                            "while the white circle is the simulated Venus."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     Venus takes 0.615 years to make one orbit from which " & _
                            "it can be inferred that it overtakes Earth on the inside " & _
                            "approximately every 19 months."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     These parameters have been built into the epicycle and deferent shown."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     Ptolemy assumed that Venus' orbit is perfectly circular. " & _
                            "(It actually has an eccentricity of 0.7%)"
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     He compensated for the eccentricity of the Earth's orbit " & _
                            "(which is 1.6%) by using an offset of 3.2%. Can you improve his " & _
                            "fit by using either an equant or an epicycle?"
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     The Sun is shown orbiting outside the orbit of Venus because " & _
                            "that is where Ptolemy put it. Clearly on this model, Venus would " & _
                            "never show a complete set of phases because the Sun is always " & _
                            "partially behind it."

                End With

            Case RadioButton3.Checked 'Mars
                mode = "Mars"
                CheckBox2.Show()
                GroupBox2.Show()
                GroupBox3.Show()
                CheckBox1.Show()
                PictureBox1.Show()
                PictureBox2.Show()
                PictureBox3.Hide()
                ' Mars: ratio 1/1.9 makes theta2 = 1.9·theta1.
                deferent1 = 120 : deferent2 = 80 : ratio = 1 / Pmars
                NumericUpDown6.Value = 9
                eccentricity = CDbl(Decimal.Divide(NumericUpDown6.Value, 100))
                TrackBar2.Value = 0
                TrackBar3.Value = 0
                With RichTextBox1
                    .Text = "   The blue disc is the Earth, the orange disc is the real Mars " & _
                            "while the orange circle is the simulated Mars."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "   Mars takes 1.9 years to make one orbit from which it can be " & _
                            "inferred that it is at its closest to Earth every 2.1 years."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "   These parameters have been built into the epicycle and deferent shown."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "   Ptolemy effectively assumed that the Earth's orbit was perfectly " & _
                            "circular. He compensated for the eccentricity of Mars' " & _
                            "orbit (which is about 9%) by using a 9% offset and an " & _
                            "equant. Can you do as well using an epicycle instead?"
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "  The Sun is shown orbiting inside the orbit of Mars because that " & _
                            "is where Ptolemy put it. Notice how retrograde motions always occur " & _
                            "when the planet is in opposition."

                End With

            Case RadioButton4.Checked 'Extra
                ' Leaves the deferents, ratio and eccentricity as they were; PictureBox3 paints
                ' from theta1 alone.
                mode = "The lot"
                CheckBox2.Hide()
                GroupBox2.Hide()
                GroupBox3.Hide()
                CheckBox1.Hide()
                PictureBox1.Hide()
                PictureBox2.Hide()
                PictureBox3.Show()
                With RichTextBox1
                    .Text = "     Ptolemy placed his planets in the following order out from Earth: Moon; Mercury; Venus; Sun; Mars; Jupiter; Saturn."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     In this model only the Moon, Venus, Sun and Mars are shown and " & _
                        "for simplicity, all are assumed to have circular orbits. The " & _
                        "relative periods and dimensions are, however, correct."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     Owing to the fact that Venus and Mars have such large " & _
                        "planetary deferents, their shells are very thick. The Sun and " & _
                        "Moon, having nearly circular orbits occupy very thin shells."
                    .Text &= vbCrLf & vbCrLf
                    .Text &= "     The planetary deferents of Venus and Mars are shown " & _
                        "revolving within their crystal spheres."

                End With

        End Select

        'Rescale RichTextBox1
        If mode = "The lot" Then
            ' The text box grows into the space left by the hidden control groups.
            With RichTextBox1
                .Location = New Point(627, 89)
                .Size = New Size(320, 449)
            End With

        Else
            With RichTextBox1
                .Location = New Point(627, 289)
                .Size = New Size(320, 249)
            End With

        End If

        'Reset the slider and text box - no need to divide by 100
        NumericUpDown3.Value = TrackBar2.Value
        ' Setting NumericUpDown3 above and NumericUpDown4 here raises their ValueChanged handlers
        ' when the value actually changes; each handler resets the extremes and calls ReCalculate.
        NumericUpDown4.Value = TrackBar3.Value

        'reset the counter for the discrepancy
        time = 0 'Begin a new analysis
        ' Resetting the extremes after the spin-box sync discards anything those ReCalculate calls
        ' recorded at the old time.
        AngDiscMax = 0
        AngDiscMin = 0
        RadDiscMax = 0
        RadDiscMin = 0

    End Sub

    Private Sub ClearBackground()
        'Clear the Trace
        Dim bg As Graphics
        ' Clears the trail bitmap to black; the change shows after PictureBox1 next repaints.
        bg = Graphics.FromImage(Background)
        bg.Clear(Color.Black)
        bg.Dispose()
    End Sub

    Private Sub StartStopButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' running mirrors the timer state and the button caption.
        If running Then
            Timer1.Stop()
            Button1.Text = "Start"
            running = False
        Else
            Timer1.Start()
            Button1.Text = "Pause"
            running = True
        End If

    End Sub

    Private Sub Antiphase1_CheckedChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        ' Multiplying by -1 moves the epicycle point to the opposite side, a half-turn phase
        ' shift.
        If CheckBox3.Checked Then antiphase1 = -1 Else antiphase1 = +1

    End Sub

    Private Sub Equant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged

        ' The old extremes belong to the previous configuration; the new state takes effect on the
        ' next tick.
        Equant = CheckBox7.Checked
        AngDiscMax = 0
        AngDiscMin = 0
        RadDiscMax = 0
        RadDiscMin = 0

    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged

        ' The Decimal spin value converts to the Integer epicycle frequency.
        frequency1 = NumericUpDown1.Value
        AngDiscMax = 0
        AngDiscMin = 0
        RadDiscMax = 0
        RadDiscMin = 0

    End Sub

    Private Sub NumericUpDown3_ValueChanged(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles NumericUpDown3.ValueChanged

        ' Unlike the equant and frequency handlers, this calls ReCalculate at once, so a new
        ' offset shows even while paused.
        AngDiscMax = 0
        AngDiscMin = 0
        RadDiscMax = 0
        RadDiscMin = 0
        ReCalculate()

    End Sub

    Private Sub NumericUpDown4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown4.ValueChanged

        AngDiscMax = 0
        AngDiscMin = 0
        RadDiscMax = 0
        RadDiscMin = 0
        ReCalculate()

    End Sub

    Private Sub NumericUpDown5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AngDiscMax = 0
        AngDiscMin = 0
        RadDiscMax = 0
        RadDiscMin = 0
        ReCalculate()

    End Sub

    Private Sub NumericUpDown6_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown6.ValueChanged

        ' Percent to fraction, e.g. 5.5 to 0.055; Kepler and the radius formula use it on the next
        ' call.
        eccentricity = CDbl(Decimal.Divide(NumericUpDown6.Value, 100))
        Label1.Text = "Eccentricity =" & Str(NumericUpDown6.Value) & " %"

    End Sub

    Private Sub TrackBar2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll

        ' Routes the slider through the spin box, so that box's ValueChanged does the reset and
        ' recalculation.
        NumericUpDown3.Value = TrackBar2.Value

    End Sub

    Private Sub TrackBar3_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar3.Scroll

        NumericUpDown4.Value = TrackBar3.Value

    End Sub

    Private Sub Trails_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        ' The trail is kept while checked; unchecking wipes it.
        If CheckBox1.Checked Then
            'Leave background unchanged
        Else
            ClearBackground()
        End If

    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Restarts at theta1 = 0 and recalculates at once so the display shows it even while
        ' paused.
        time = 0
        AngDiscMax = 0
        AngDiscMin = 0
        RadDiscMax = 0
        RadDiscMin = 0
        ReCalculate()

    End Sub

    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Looks for Help.chm beside the executable; Process.Start opens it with the shell's
        ' associated viewer.
        Dim helpfile As String = My.Application.Info.DirectoryPath & "\Help.chm"
        Debug.Print(helpfile)

        If IO.File.Exists(helpfile) Then
            Process.Start(helpfile)

        Else
            MsgBox("I cannot find a help file")
        End If
    End Sub

    ''' <summary>
    ''' Newton's method on f(E) = E - e·sinE - M with f' = 1 - e·cosE, starting at E = M. It stops
    ''' when a step is under 0.001 rad or after 10 steps, and beeps when the count runs out. E.g. e
    ''' 0.055 and M π/2: the first step of -0.055 gives E ≈ 1.6258, and the next step, under 0.0001,
    ''' ends the loop. The parameter and the result are untyped and convert where used.
    ''' </summary>
    Private Function Kepler(ByVal M)
        'Solves Kepler's equation, M = E - e.sinE
        Dim err As Double
        Dim count As Integer
        Dim E As Double

        E = CDbl(M)
        count = 10 'Maximum number of iterations
        Do
            err = (E - eccentricity * Math.Sin(E) - M) / (1 - eccentricity * Math.Cos(E))
            E -= err
            count -= 1
        Loop Until Math.Abs(err) < 0.001 Or count = 0
        If count = 0 Then Beep()
        Return E

    End Function

    ''' <summary>
    ''' Quadrant-aware arctangent of y over x, taking y first. E.g. y 1 and x -1 give π - atan(1) =
    ''' 3π/4, and y -1 and x -1 give -π + atan(1) = -3π/4.
    ''' </summary>
    Private Function ArcTangent(ByVal y, ByVal x)
        'Uniquely determines the angle (+/- pi) subtended by x and y (as (x,y)) at the origin
        'x and y cannot both be zero

        Select Case True
            Case y > 0 And x = 0
                Return Pi / 2
            Case y < 0 And x = 0
                Return -Pi / 2
            Case y > 0 And x > 0
                Return Math.Atan(y / x)
            Case y > 0 And x < 0
                Return Pi - Math.Atan(-y / x)
            Case y < 0 And x < 0
                Return -Pi + Math.Atan(y / x)
            Case y < 0 And x > 0
                Return -Math.Atan(-y / x)
            Case Else
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' Draws from the last end point to (x,y) and makes that the new end, so successive calls draw
    ''' a connected chain; Double arguments are rounded to whole pixels on the way in.
    ''' </summary>
    Private Sub DrawLine(ByVal g As Graphics, ByVal p As Pen, ByVal x As Integer, ByVal y As Integer)
        g.DrawLine(p, ox, oy, x, y)
        ox = x : oy = y

    End Sub

    Private Sub DrawCircle(ByVal g As Graphics, ByVal p As Pen, ByVal x As Integer, _
            ByVal y As Integer, ByVal r As Integer)
        ' Converts a centre and radius to the bounding square DrawEllipse needs.
        g.DrawEllipse(p, x - r, y - r, 2 * r, 2 * r)

    End Sub

    Private Sub FillCircle(ByVal g As Graphics, ByVal b As Brush, ByVal x As Integer, _
        ByVal y As Integer, ByVal r As Integer)

        g.FillEllipse(b, x - r, y - r, 2 * r, 2 * r)

    End Sub

    ''' <summary>
    ''' Skips points outside the 600 by 400 bitmap, where SetPixel would throw.
    ''' </summary>
    Private Sub Plot(ByVal x As Integer, ByVal y As Integer)
        'Plots a point on the display. Note that y down is +ve and the origin is
        'at the upper left corner of the display.
        If x < 0 Or x >= 600 Or y < 0 Or y >= 400 Then Exit Sub
        Background.SetPixel(x, y, Color.White)

    End Sub

End Class
