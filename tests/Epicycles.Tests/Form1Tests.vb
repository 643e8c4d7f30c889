' Each test shows Form1 as the program does and drives it through its controls and Timer1's ticks.
Public Class Form1Tests

    ''' <summary>
    ''' Show creates the window and raises Load, so the form is set up as it is when the program
    ''' runs, not merely constructed.
    ''' </summary>
    Private Shared Function Shown() As Form1
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    ' Raises a protected On... event method, as Timer1 does when it ticks or a user does when dragging a slider.
    Private Shared Sub Raise(ByVal target As Object, ByVal method As String, Optional ByVal times As Integer = 1)
        ' The method is looked up once, on the runtime type, and then invoked the given number of
        ' times; an unknown name leaves m as Nothing and the first Invoke throws.
        Dim m As MethodInfo = target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance)
        For i As Integer = 1 To times
            ' Calling OnTick or OnScroll raises the event itself, so Form1's handler runs at once
            ' on this thread, whether or not Timer1 is enabled.
            m.Invoke(target, New Object() {EventArgs.Empty})
        Next
    End Sub

    Private Shared Sub Tick(ByVal f As Form1, Optional ByVal times As Integer = 1)
        Raise(f.Timer1, "OnTick", times)
    End Sub

    ' Reset, then the given number of ticks; returns the angular and radial readouts.
    Private Shared Function Run(ByVal f As Form1, ByVal ticks As Integer) As String
        ' Each Run starts from time zero, so two Run results differ only through the settings in
        ' force, not through elapsed ticks.
        f.Button2.PerformClick()
        Tick(f, ticks)
        ' The joined angular and radial text serves as a fingerprint of the simulated body's
        ' position, compared across settings by later tests.
        Return f.Label7.Text & " " & f.Label10.Text
    End Function

    ' The number in a readout such as "Max: -3.66" or "Min: .00 degrees".
    Private Shared Function Reading(ByVal l As Label) As Double
        ' The pattern needs a decimal point: "Max: -3.66" gives -3.66 and "Min: .00 degrees" gives
        ' ".00", which is 0; a readout with no point yields an empty match, and CDbl then throws.
        Return CDbl(Regex.Match(l.Text, "-?\d*\.\d+").Value)
    End Function

    ' Extremes cleared just before the last recalculation hold its readings alone.
    Private Shared Sub AssertExtremesJustCleared(ByVal f As Form1)
        ' After clearing, a maximum starts from 0 and takes only the one reading; a reading of
        ' -3.66 should leave Max at 0 and Min at -3.66.
        Assert.Equal(Math.Max(0, Reading(f.Label7)), Reading(f.Label8))
        Assert.Equal(Math.Min(0, Reading(f.Label7)), Reading(f.Label9))
        Assert.Equal(Math.Max(0, Reading(f.Label10)), Reading(f.Label11))
        Assert.Equal(Math.Min(0, Reading(f.Label10)), Reading(f.Label12))
    End Sub

    Private Shared Function WhitePixels(ByVal f As Form1) As Integer
        ' Counts pixels of the PictureBox background image that are exactly opaque white.
        Dim bmp As Bitmap = CType(f.PictureBox1.BackgroundImage, Bitmap)
        Dim count As Integer
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                ' Colors are compared as ARGB integers, because Color equality also compares
                ' names, so a pixel read back never equals Color.White directly.
                If bmp.GetPixel(x, y).ToArgb() = Color.White.ToArgb() Then count += 1
            Next
        Next
        Return count
    End Function

    Private Shared Function Picture(ByVal f As Form1) As String
        Using bmp As New Bitmap(600, 400), png As New IO.MemoryStream
            ' DrawToBitmap renders the control as it is shown on screen; the PNG bytes as base64
            ' give a string that two drawings can be compared by.
            f.PictureBox1.DrawToBitmap(bmp, New Rectangle(0, 0, 600, 400))
            bmp.Save(png, Imaging.ImageFormat.Png)
            Return Convert.ToBase64String(png.ToArray())
        End Using
    End Function

    <Fact>
    Public Sub StartsInMoonModeAndATickFillsTheReadouts()
        Using f As Form1 = Shown()
            Assert.True(f.RadioButton1.Checked)
            Assert.Equal(5.5D, f.NumericUpDown6.Value)
            Assert.True(f.Timer1.Enabled)
            Dim readouts() As Label = {f.Label7, f.Label8, f.Label9, f.Label10, f.Label11, f.Label12}
            ' Blanking the six labels first proves that the single tick below writes every one of
            ' them.
            For Each l As Label In readouts : l.Text = "" : Next
            Tick(f)
            For Each l As Label In readouts : Assert.NotEqual("", l.Text) : Next
            ' Just past perigee the real Moon runs ahead, 5.5% nearer than the deferent.
            Assert.True(Reading(f.Label7) > 0)
            ' The third argument is a precision of one decimal place.
            Assert.Equal(5.5, Reading(f.Label10), 1)
        End Using
    End Sub

    <Fact>
    Public Sub EachSystemSetsItsOwnModelAndControls()
        Using f As Form1 = Shown()
            ' Setting Checked raises CheckedChanged, which is what switches the model, the
            ' eccentricity and the text.
            f.RadioButton3.Checked = True
            Assert.Equal(9D, f.NumericUpDown6.Value)
            Assert.Contains("real Mars", f.RichTextBox1.Text)
            Assert.True(f.CheckBox2.Visible)
            f.RadioButton2.Checked = True
            Assert.Equal(1.6D, f.NumericUpDown6.Value)
            Assert.Contains("real Venus", f.RichTextBox1.Text)
            Assert.False(f.CheckBox2.Visible)
            f.RadioButton4.Checked = True
            Assert.False(f.GroupBox2.Visible Or f.GroupBox3.Visible Or f.CheckBox1.Visible Or f.PictureBox1.Visible)
            Assert.True(f.PictureBox3.Visible)
            Tick(f)
            ' In this mode a tick writes nothing to the six readouts.
            Assert.Equal("", f.Label7.Text & f.Label8.Text & f.Label9.Text & f.Label10.Text & f.Label11.Text & f.Label12.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MarsExtremesStayWithinHalfATurnAndChoosingMoonClearsThem()
        Using f As Form1 = Shown()
            f.RadioButton3.Checked = True
            ' 600 ticks give the extremes time to be reached in both directions.
            Tick(f, 600)
            Assert.InRange(Reading(f.Label8), 0.0, 180.0)
            Assert.InRange(Reading(f.Label9), -180.0, 0.0)
            f.RadioButton1.Checked = True
            Tick(f)
            ' One tick after switching means the extremes hold only that tick's reading.
            AssertExtremesJustCleared(f)
        End Using
    End Sub

    <Fact>
    Public Sub EccentricitySetsTheRealOrbit()
        Using f As Form1 = Shown()
            ' Setting Value raises ValueChanged, which updates Label1 and the real orbit before
            ' the ticks run.
            f.NumericUpDown6.Value = 0
            Assert.Equal("Eccentricity = 0 %", f.Label1.Text)
            Tick(f, 30)
            ' A circular real orbit is the deferent itself.
            Assert.Equal(0.0, Reading(f.Label7), 2)
            Assert.Equal(0.0, Reading(f.Label10), 2)
        End Using
    End Sub

    <Fact>
    Public Sub OffsetSliderMovesTheDeferentAndClearsTheExtremes()
        Using f As Form1 = Shown()
            Tick(f, 150)
            Dim before As Double = Reading(f.Label10)
            ' Setting Value from code raises no Scroll event, so OnScroll is raised by hand, as a
            ' drag would; its handler is what copies the value to NumericUpDown3 and Label2.
            f.TrackBar2.Value = 10
            Raise(f.TrackBar2, "OnScroll")
            Assert.Equal(10D, f.NumericUpDown3.Value)
            Assert.Equal("Offset fraction = 10 %", f.Label2.Text)
            Assert.NotEqual(before, Reading(f.Label10))
            AssertExtremesJustCleared(f)
        End Using
    End Sub

    <Fact>
    Public Sub EquantImprovesTheMoonFarBeyondTheOffsetAlone()
        Using f As Form1 = Shown()
            ' The offset matches the default 5.5% eccentricity, so only the equant changes between
            ' the two runs.
            f.NumericUpDown3.Value = 5.5D
            Run(f, 200)
            ' The spread Max minus Min of the angular error measures how well the model fits.
            Dim offsetAlone As Double = Reading(f.Label8) - Reading(f.Label9)
            f.CheckBox7.Checked = True
            Run(f, 200)
            Assert.True(Reading(f.Label8) - Reading(f.Label9) < offsetAlone / 4)
        End Using
    End Sub

    <Fact>
    Public Sub EpicycleRadiusFrequencyAndAntiphaseEachMoveTheSimulatedBody()
        Using f As Form1 = Shown()
            ' Each of the four runs changes one more setting; four distinct fingerprints show that
            ' every change moved the body.
            Dim seen As New List(Of String) From {Run(f, 30)}
            f.TrackBar3.Value = 10
            Raise(f.TrackBar3, "OnScroll")
            Assert.Equal("Epicycle radius = 10 %", f.Label3.Text)
            seen.Add(Run(f, 30))
            f.NumericUpDown1.Value = 2
            seen.Add(Run(f, 30))
            f.CheckBox3.Checked = True
            seen.Add(Run(f, 30))
            Assert.Equal(4, seen.Distinct().Count())
        End Using
    End Sub

    <Fact>
    Public Sub TrailsLeavePointsUntilTurnedOff()
        Using f As Form1 = Shown()
            f.CheckBox1.Checked = True
            For i As Integer = 1 To 10
                Tick(f)
                ' Update makes any pending paint happen now, so the trail points reach the image
                ' before the pixels are counted.
                f.PictureBox1.Update()
            Next
            Assert.True(WhitePixels(f) > 0)
            f.CheckBox1.Checked = False
            Assert.Equal(0, WhitePixels(f))
        End Using
    End Sub

    <Fact>
    Public Sub SwapChangesOnlyTheDrawing()
        Using f As Form1 = Shown()
            f.RadioButton3.Checked = True
            Dim readouts As String = Run(f, 30)
            Dim drawing As String = Picture(f)
            f.CheckBox2.Checked = True
            ' Identical readouts after a reset show that the swap leaves the computation alone,
            ' while the picture below must differ.
            Assert.Equal(readouts, Run(f, 30))
            Assert.NotEqual(drawing, Picture(f))
        End Using
    End Sub

    <Fact>
    Public Sub PauseStopsAndStartRestartsTheTimer()
        Using f As Form1 = Shown()
            f.Button1.PerformClick()
            Assert.False(f.Timer1.Enabled)
            Assert.Equal("Start", f.Button1.Text)
            f.Button1.PerformClick()
            Assert.True(f.Timer1.Enabled)
            Assert.Equal("Pause", f.Button1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ResetReturnsToTimeZeroWithClearedExtremes()
        Using f As Form1 = Shown()
            Tick(f, 150)
            f.Button2.PerformClick()
            ' At time 0 the real and simulated Moon lie on one line from the Earth.
            Assert.Equal(0.0, Reading(f.Label7))
            AssertExtremesJustCleared(f)
        End Using
    End Sub

    <Fact>
    Public Sub HelpWithoutAHelpFileSaysSo()
        ' The click opens another window and does not return until it closes; this timer, which
        ' still ticks while that window is open, finds the window, keeps it in box and closes it.
        Using f As Form1 = Shown(), closer As New Timer With {.Interval = 200}
            Dim box As Form = Nothing
            AddHandler closer.Tick, Sub()
                                        For Each open As Form In Application.OpenForms
                                            If open IsNot f Then box = open
                                        Next
                                        ' Stop comes before Close so that the handler closes the
                                        ' window only once.
                                        If box IsNot Nothing Then closer.Stop() : box.Close()
                                    End Sub
            closer.Start()
            f.Button3.PerformClick()
            ' The text is read by reflection from a private field of the window's type, since the
            ' window is already closed.
            Assert.Equal("I cannot find a help file", box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
        End Using
    End Sub

End Class
