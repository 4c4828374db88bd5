Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports 受信特性

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests

    Private Shared Function NewForm() As Form1
        Dim f As New Form1()
        f.Show()
        Return f
    End Function

    Private Shared Function CosWave() As Double()
        Dim w(50) As Double
        For i = 0 To 49
            w(i) = 1 - Math.Cos(2 * Math.PI * i / 50)
        Next
        Return w
    End Function

    ' L = 30, D = 10, H = 0, the angle limit 90 degrees and K81 in water: the window's start values.
    Private Shared Function Peak(f As Form1, mode As String, peakMode As String, Optional rw As Double = 1,
                                 Optional vl As Double = 3050, Optional l As Double = 30, Optional data() As Double = Nothing,
                                 Optional wave() As Double = Nothing) As Double
        If data Is Nothing Then ReDim data(12000)
        Return f.CalcReceiveWave(mode, peakMode, 50, 50, l, 10, 0, Math.PI / 2, 1500, rw, vl, 1525, 6.2, If(wave, CosWave()), data)
    End Function

    Private Shared Sub PressKey(box As TextBox, key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyEventArgs(key)})
    End Sub

    ' What ToolStripMenuItem7 (WaveSave "REC") writes, read from a new folder.
    Private Shared Function SavedWave(f As Form1) As String()
        Dim old = Environment.CurrentDirectory
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Try
            f.ToolStripMenuItem7.PerformClick()
            Return File.ReadAllLines("REC.csv")
        Finally
            Environment.CurrentDirectory = old
        End Try
    End Function

    <Fact>
    Public Sub OnePointComputesTheReceivedWaveThatWaveSaveWrites()
        Using f = NewForm()
            f.Button1.PerformClick()
            Assert.NotEqual(Drawing.Color.Yellow, f.Button1.BackColor)
            Dim lines = SavedWave(f)
            Assert.Equal("0,0", lines(0))
            Dim values = lines.Select(Function(l) Double.Parse(l.Split(","c)(1))).ToArray()
            Assert.Equal(Peak(f, "nnnCircle2D", "POS."), values.Max(), 6)
        End Using
    End Sub

    <Fact>
    Public Sub ProbePresetSetsTheProbeBoxes()
        Using f = NewForm()
            f.K83ToolStripMenuItem.PerformClick()
            Assert.Equal({"5480", "2740", "4.5"}, {f.TextBox13.Text, f.TextBox14.Text, f.TextBox15.Text})
        End Using
    End Sub

    <Fact>
    Public Sub UpDownStepsTheVelocityAndStopsAtTheFloor()
        Using f = NewForm()
            f.TextBox13.Text = "150"
            PressKey(f.TextBox13, Keys.Down)
            Assert.Equal(50, Val(f.TextBox13.Text))
            PressKey(f.TextBox13, Keys.Down)
            Assert.Equal(50, Val(f.TextBox13.Text))
            PressKey(f.TextBox13, Keys.Up)
            Assert.Equal(150, Val(f.TextBox13.Text))
            Assert.NotEqual(Drawing.Color.Yellow, f.Button1.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub ValueOfTwoStringsReadsFullWidthDigits()
        Using f As New Form1()
            Assert.Equal(3050.5, f.ValueOfTwoStrings("３０５０．５"))
            Assert.Equal(0, f.ValueOfTwoStrings("ａｂｃ"))
        End Using
    End Sub

    <Fact>
    Public Sub CalcTllIsTheRoundTripTransmission()
        Using f As New Form1()
            ' Normal incidence, Z = 1000 and 4000: 4 × 1000 × 4000 / 5000² = 0.64.
            Assert.Equal(0.64, f.calcTll(0, 1000, 2000, 2, 1000, 1), 9)
            ' sin 0.6 in, sin 0.8 out and equal oblique impedances (1500 / 0.8 = 0.5625 × 2000 / 0.6) with no
            ' shear: all passes, times cos of the refracted angle.
            Assert.Equal(0.6, f.calcTll(Math.Asin(0.6), 0, 2000, 0.5625, 1500, 1), 9)
        End Using
    End Sub

    <Fact>
    Public Sub ReceiveWaveModelsOptionsAndPeakModes()
        Using f = NewForm()
            Dim circle2D = Peak(f, "nnnCircle2D", "POS.")
            Assert.InRange(circle2D, 0.1, 100)
            Assert.InRange(Peak(f, "nnnRect3D", "POS."), 0.1, 100)
            ' A 1 - cos source never goes below zero; the difference ("d") makes it bipolar.
            Assert.Equal(0, Peak(f, "nnnCircle2D", "NEG."))
            Assert.Equal(circle2D, Peak(f, "nnnCircle2D", "FULL"))
            ' FULL is the larger peak in size, here the inverted pulse's negative one.
            Assert.Equal(circle2D, Peak(f, "nnnCircle2D", "FULL", wave:=CosWave().Select(Function(v) -v).ToArray()), 9)
            Assert.True(Peak(f, "ndnCircle2D", "NEG.") < 0)
            ' Only the "y" formula weighs the medium's density; near the normal it scales by 0.2 × calcTll.
            Assert.Equal(circle2D, Peak(f, "nnnCircle2D", "POS.", 2))
            Assert.NotEqual(Peak(f, "ynnCircle2D", "POS."), Peak(f, "ynnCircle2D", "POS.", 2))
            Dim tll = 0.2 * f.calcTll(0, 1525, 3050, 6.2, 1500, 1)
            Assert.InRange(Peak(f, "ynnCircle2D", "POS.") / circle2D, tll * 0.95, tll * 1.05)
            ' The thickness sum ("i") is the mean of iXtalThickness (10) samples.
            f.Button1.PerformClick()
            Dim plain(12000), thick(12000) As Double
            Peak(f, "nnnCircle2D", "POS.", data:=plain)
            Peak(f, "nniCircle2D", "POS.", data:=thick)
            For i = 9 To 71
                Assert.Equal(Enumerable.Range(i - 9, 10).Average(Function(n) plain(n)), thick(i), 9)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Circle3DLiesInsideRect3D()
        Using f = NewForm()
            Assert.InRange(Peak(f, "nnnCircle3D", "POS."), 0.01, Peak(f, "nnnRect3D", "POS.") * 0.99)
        End Using
    End Sub

    <Fact>
    Public Sub EveryDelayedRayIsClearedAndNormalised()
        ' At L = 10 the 3D corners and Rect2DI's rays arrive well after the 2D edge. A second run on the
        ' same buffer, as the map does, must give the same peak, and it must be the wave's largest value.
        Using f = NewForm()
            For Each model In {"nnnRect3D", "nnnRect2DI"}
                Dim data(12000) As Double
                Dim first = Peak(f, model, "POS.", l:=10, data:=data)
                Assert.Equal(first, Peak(f, model, "POS.", l:=10, data:=data))
                Assert.Equal(first, data.Max())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub InterferenceModelsMatchTheirPlainModelsWhenRefractionMovesNoSample()
        ' With Vl = 1200 cos(beta0) stays above 0.99, so no source sample moves and the "y" models
        ' must agree ray by ray.
        Using f = NewForm()
            For Each pair In {({"ynnRect2D", "ynnRect2DI"}), ({"ynnCircle3D", "ynnCircle3DI"})}
                Dim plain(12000), interference(12000) As Double
                Peak(f, pair(0), "POS.", vl:=1200, data:=plain)
                Peak(f, pair(1), "POS.", vl:=1200, data:=interference)
                Assert.True(plain.Max() > 0)
                Assert.True(plain.Zip(interference, Function(a, b) Math.Abs(a - b)).Max() < plain.Max() * 0.000001, pair(1))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub CriticalAnglesOfK81InWater()
        Using f = NewForm()
            f.水50ToolStripMenuItem.PerformClick()
            f.K81ToolStripMenuItem.PerformClick()
            f.Button6.PerformClick()
            Assert.Equal(29.5, CDbl(f.TextBox10.Text), 1)
            f.Button7.PerformClick()
            Assert.Equal(79.6, CDbl(f.TextBox10.Text), 1)
        End Using
    End Sub

    <Fact>
    Public Sub MediumPresetSetsVelocityAndDensity()
        Using f = NewForm()
            f.パイレックスガラスToolStripMenuItem.PerformClick()
            Assert.Equal({"5564", "2.3"}, {f.TextBox17.Text, f.TextBox16.Text})
        End Using
    End Sub

    <Fact>
    Public Sub MapScansDistanceAndOffsetAndKeepsTheOnePointWave()
        Using f = NewForm()
            f.Button1.PerformClick()
            Dim onePoint = SavedWave(f)
            f.Button3.PerformClick()
            Assert.Equal(onePoint, SavedWave(f))
            Assert.NotEqual(Drawing.Color.Yellow, f.Button3.BackColor)
            ' Column 5 is L = 5 × 6 = 30 and row 10 is H = 0: the one point.
            Assert.Equal(Peak(f, "nnnCircle2D", "POS."), f.DataP(10, 5), 9)
            Assert.True(f.DataP(10, 5) > f.DataP(0, 5))
            Assert.NotEqual(f.DataP(10, 0), f.DataP(10, 19))
        End Using
    End Sub

    <Fact>
    Public Sub MapRowsMirrorInHAndEveryViewDrawsThem()
        Using f = NewForm()
            f.CheckBox1.Checked = True
            f.TextBox20.Text = "2"
            f.CheckBox5.Checked = True
            f.RadioButton5.Checked = True
            For Each view In {f.RadioButton1, f.RadioButton2, f.RadioButton3}
                view.Checked = True
                f.Button3.PerformClick()
            Next
            For j = 0 To 20
                Assert.Equal(f.DataP(j, 3), f.DataP(20 - j, 3), 6)
            Next
            ' With the difference ("d") the wave is bipolar and DataN keeps its negative peak.
            Assert.True(f.DataN(10, 3) < 0)
        End Using
    End Sub

End Class
