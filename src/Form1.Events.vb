' Event handlers for a form that recalculates a wave result from values typed into text boxes and
' draws a map of received-wave peaks. Up and Down arrow keys step some boxes by 100 and others by
' 0.1, and each key press reruns CalcOnePoints. TextChanged handlers and option changes turn
' Button1 and Button3 yellow to show that the displayed results are stale, and only Button3 resets
' its own colour after it draws. Menu items load fixed sets of values into the boxes. Button3
' sweeps CalcReceiveWaveAt over a grid into DataP and DataN, and passes the point last clicked
' through MouseDown to the chosen graph routine.
Imports System.IO.Ports
Imports System.Security.AccessControl
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' The map's peaks, DataP(row, column) from maxDataPos and DataN from maxDataNeg.
    ''' </summary>
    Friend DataP(,), DataN(,) As Double
    ''' <summary>
    ''' Form client coordinates of the last MouseDown on the form surface. Clicks on child controls
    ''' go to those controls and do not update them. Both are 0 until the first such click.
    ''' </summary>
    Private MouseX, MouseY As Integer

    ''' <summary>
    ''' KeyDown fires for every key, so CalcOnePoints runs before a typed character reaches the box
    ''' and sees the text as it was. Down only subtracts when the value is above 100, so a positive
    ''' value never falls to zero or below: 150 becomes 50, and then 50 stays.
    ''' </summary>
    Private Sub TextBox13_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox13.KeyDown
        If e.KeyCode = Keys.Up Then
            ' Str puts a leading space before positive numbers. Setting Text also raises
            ' TextChanged, which turns both buttons yellow.
            TextBox13.Text = Str(Val(TextBox13.Text) + 100)
        ElseIf e.KeyCode = Keys.Down And Val(TextBox13.Text) > 100 Then
            TextBox13.Text = Str(Val(TextBox13.Text) - 100)
        End If
        CalcOnePoints()
    End Sub
    Private Sub TextBox13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.TextChanged
        Button3.BackColor = Color.Yellow
        Button1.BackColor = Color.Yellow
    End Sub

    Private Sub TextBox14_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox14.KeyDown
        If e.KeyCode = Keys.Up Then
            TextBox14.Text = Str(Val(TextBox14.Text) + 100)
        ElseIf e.KeyCode = Keys.Down And Val(TextBox14.Text) > 100 Then
            TextBox14.Text = Str(Val(TextBox14.Text) - 100)
        End If
        CalcOnePoints()
    End Sub
    ''' <summary>
    ''' Unlike the handlers for TextBox13 and TextBox17, this handler only turns the buttons yellow
    ''' while CheckBox11 is checked. TextBox15 and TextBox16 follow the same rule.
    ''' </summary>
    Private Sub TextBox14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged
        If CheckBox11.Checked = True Then
            Button3.BackColor = Color.Yellow
            Button1.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub TextBox15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox15.KeyDown
        If e.KeyCode = Keys.Up Then
            ' Stepping by 0.1 uses the same guard as the 100 steps, so a value of 0.1 or less is
            ' not decreased.
            TextBox15.Text = Str(Val(TextBox15.Text) + 0.1)
        ElseIf e.KeyCode = Keys.Down And Val(TextBox15.Text) > 0.1 Then
            TextBox15.Text = Str(Val(TextBox15.Text) - 0.1)
        End If
        CalcOnePoints()
    End Sub
    Private Sub TextBox15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged
        If CheckBox11.Checked = True Then
            Button3.BackColor = Color.Yellow
            Button1.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub TextBox17_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox17.KeyDown
        If e.KeyCode = Keys.Up Then
            TextBox17.Text = Str(Val(TextBox17.Text) + 100)
        ElseIf e.KeyCode = Keys.Down And Val(TextBox17.Text) > 100 Then
            TextBox17.Text = Str(Val(TextBox17.Text) - 100)
        End If
        CalcOnePoints()
    End Sub
    Private Sub TextBox17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox17.TextChanged
        Button3.BackColor = Color.Yellow
        Button1.BackColor = Color.Yellow
    End Sub

    Private Sub TextBox16_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox16.KeyDown
        If e.KeyCode = Keys.Up Then
            TextBox16.Text = Str(Val(TextBox16.Text) + 0.1)
        ElseIf e.KeyCode = Keys.Down And Val(TextBox16.Text) > 0.1 Then
            TextBox16.Text = Str(Val(TextBox16.Text) - 0.1)
        End If
        CalcOnePoints()
    End Sub
    Private Sub TextBox16_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox16.TextChanged
        If CheckBox11.Checked = True Then
            Button3.BackColor = Color.Yellow
            Button1.BackColor = Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' The preset menu items only fill the boxes. Their TextChanged handlers turn the buttons
    ''' yellow, but nothing is recalculated until an arrow key, Button1 or an option change runs
    ''' CalcOnePoints.
    ''' </summary>
    Private Sub K81ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles K81ToolStripMenuItem.Click
        TextBox13.Text = "3050"
        TextBox14.Text = "1525"
        TextBox15.Text = "6.2"
    End Sub

    Private Sub K83ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles K83ToolStripMenuItem.Click
        TextBox13.Text = "5480"
        TextBox14.Text = "2740"
        TextBox15.Text = "4.5"
    End Sub

    Private Sub K85ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles K85ToolStripMenuItem.Click
        TextBox13.Text = "3350"
        TextBox14.Text = "1675"
        TextBox15.Text = "5.7"
    End Sub

    Private Sub F100ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F100ToolStripMenuItem.Click
        TextBox13.Text = "3260"
        TextBox14.Text = "1630"
        TextBox15.Text = "5.7"
    End Sub

    Private Sub M1PTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1PTToolStripMenuItem.Click
        TextBox13.Text = "4260"
        TextBox14.Text = "2130"
        TextBox15.Text = "7.6"
    End Sub

    Private Sub C3PZTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C3PZTToolStripMenuItem.Click
        TextBox13.Text = "4920"
        TextBox14.Text = "2460"
        TextBox15.Text = "7.6"
    End Sub

    Private Sub LTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTToolStripMenuItem.Click
        TextBox13.Text = "2000"
        TextBox14.Text = "1000"
        TextBox15.Text = "5"
    End Sub

    Private Sub PVCDNVacToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PVCDNVacToolStripMenuItem.Click
        TextBox13.Text = "2500"
        TextBox14.Text = "1250"
        TextBox15.Text = "1.2"
    End Sub

    Private Sub パイレックスガラスToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles パイレックスガラスToolStripMenuItem.Click
        TextBox17.Text = "5564"
        TextBox16.Text = "2.3"
    End Sub

    Private Sub 水50ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 水50ToolStripMenuItem.Click
        TextBox16.Text = "1"
        TextBox17.Text = "1500"
    End Sub

    Private Sub 空気ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 空気ToolStripMenuItem.Click
        TextBox17.Text = "331"
        TextBox16.Text = "0.0013"
    End Sub

    Private Sub コンクリートToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コンクリートToolStripMenuItem.Click
        TextBox17.Text = "4000"
        TextBox16.Text = "2.4"
    End Sub

    Private Sub 軟質ゴムToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 軟質ゴムToolStripMenuItem.Click
        TextBox17.Text = "480"
        TextBox16.Text = "1.2"
    End Sub

    ''' <summary>
    ''' Changing this option both turns the buttons yellow and recalculates at once, because it
    ''' decides whether edits to TextBox14, TextBox15 and TextBox16 count as stale.
    ''' </summary>
    Private Sub CheckBox11_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        Button3.BackColor = Color.Yellow
        Button1.BackColor = Color.Yellow
        CalcOnePoints()
    End Sub

    ''' <summary>
    ''' The result is in degrees: arcsine of TextBox17's value over TextBox13's value. For 1500 over
    ''' 3050 the ratio is 0.492, giving about 29.5. A ratio above 1 makes Math.Asin return NaN, and
    ''' NaN is what the box then shows.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        '臨界角を計算
        TextBox10.Text = 180 / Math.PI * Math.Asin(ValueOfTwoStrings(TextBox17.Text) / ValueOfTwoStrings(TextBox13.Text))
    End Sub

    ''' <summary>
    ''' Same as Button6, but divides by TextBox14's value. For 1500 over 1525 the ratio is 0.984,
    ''' giving about 79.8 degrees.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        '横波の臨界角を計算
        TextBox10.Text = 180 / Math.PI * Math.Asin(ValueOfTwoStrings(TextBox17.Text) / ValueOfTwoStrings(TextBox14.Text))
    End Sub

    Private Sub ヘルプToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ヘルプToolStripMenuItem.Click

    End Sub

    Private Sub ToolTip1_Popup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PopupEventArgs)
    End Sub

    Private Sub RadioButton15_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton15.CheckedChanged
        Button3.BackColor = Color.Yellow
        Button1.BackColor = Color.Yellow
        CalcOnePoints()
    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        WaveSave("REC")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        CalcOnePoints()
    End Sub

    ''' <summary>
    ''' The map: the peak of the received wave over columns of distance L (L pitch × (i + 1)) and
    ''' rows of lateral offset H (H pitch × (j - rows / 2)), drawn under the two waves in the view
    ''' that RadioButton1 (2D), RadioButton2 (3D) or RadioButton3 (3D line) chooses. The received
    ''' wave and what WaveSave writes stay the one-point wave.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i, j, iColumns, iRows, iOnePoint, Dia As Integer
        Dim Lpitch, Hpitch, Ystart, Yheight, Yscale, N As Single

        ' CalcOnePoints runs first so that iCurrentReceiveDataNumber holds the one-point value
        ' saved on the next line. The sweep's calls can leave it at the value for the last map
        ' point, which is why it is restored afterwards.
        CalcOnePoints()
        iOnePoint = iCurrentReceiveDataNumber
        iColumns = ValueOfTwoStrings(TextBox9.Text)
        iRows = ValueOfTwoStrings(TextBox12.Text)
        Lpitch = ValueOfTwoStrings(TextBox11.Text)
        Hpitch = ValueOfTwoStrings(TextBox18.Text)
        ReDim DataP(iRows, iColumns), DataN(iRows, iColumns)
        ' One scratch buffer is reused for every grid point. After each call, only maxDataPos and
        ' maxDataNeg are read from it.
        Dim wave(iReceiveDataMax) As Double
        For i = 0 To iColumns - 1
            ' Rows run from 0 to iRows inclusive, which centres the offsets on zero when iRows is
            ' even. For example, iRows 10 and H pitch 0.5 give offsets −2.5 to 2.5, with row 5 at
            ' 0. Columns start at one L pitch: L pitch 2 gives 2, 4, and so on.
            For j = 0 To iRows
                CalcReceiveWaveAt(Lpitch * (i + 1), Hpitch * (j - iRows / 2), wave)
                DataP(j, i) = maxDataPos
                DataN(j, i) = maxDataNeg
            Next j
        Next i
        iCurrentReceiveDataNumber = iOnePoint

        ' The two rows of the graph area under the source and received waves.
        Yheight = (Me.Height - GroupBox1.Top - GroupBox1.Height - 42) / 3
        ' The space below GroupBox1, less 42, is split into thirds. The map skips the first third
        ' and takes the other two. With a form height of 900 and GroupBox1 at top 10 with height
        ' 200, each third is 216, Ystart is 432 and Yheight is 428.
        Ystart = GroupBox1.Top + GroupBox1.Height + 6 + Yheight
        Yheight = 2 * Yheight - 4
        ' NumericUpDown.Value is a Decimal, so a value of 0 throws DivideByZeroException here
        ' rather than giving infinity. A value of 4 gives a scale of 5.
        Yscale = 20 / NumericUpDown1.Value
        ' Expresses TextBox2's value in row steps, rounded to an Integer. For example, 10 with an
        ' H pitch of 0.5 gives 20.
        Dia = ValueOfTwoStrings(TextBox2.Text) / Hpitch
        ' Because column i lies at L pitch × (i + 1), this gives the column index whose distance
        ' equals TextBox1's value. For example, 50 with an L pitch of 2 gives column 24.
        N = ValueOfTwoStrings(TextBox1.Text) / Lpitch - 1
        If RadioButton1.Checked Then
            GraphWrite2D(ComboBox2.Text, 2, Ystart, Me.Width - 20, Yheight, iRows, iColumns, 0, 2, 0, Yscale, ValueOfTwoStrings(TextBox21.Text), _
                         Dia, N, ValueOfTwoStrings(TextBox19.Text), ValueOfTwoStrings(TextBox20.Text), DataP, DataN, MouseX, MouseY)
        ElseIf RadioButton2.Checked Then
            GraphWrite3D(ComboBox2.Text, 2, Ystart, Me.Width - 20, Yheight, iRows, iColumns, 0, 2, 0, Yscale, ValueOfTwoStrings(TextBox21.Text), _
                         ValueOfTwoStrings(TextBox22.Text), Dia, N, ValueOfTwoStrings(TextBox19.Text), ValueOfTwoStrings(TextBox20.Text), DataP, DataN, MouseX, MouseY)
        Else
            GraphWrite3DL(ComboBox2.Text, 2, Ystart, Me.Width - 20, Yheight, iRows, iColumns, 0, 2, 0, Yscale, ValueOfTwoStrings(TextBox21.Text), _
                          ValueOfTwoStrings(TextBox22.Text), Dia, N, ValueOfTwoStrings(TextBox19.Text), ValueOfTwoStrings(TextBox20.Text), DataP, DataN, MouseX, MouseY)
        End If
        ' Only Button3 returns to the normal colour, because only the map has been redrawn here.
        Button3.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' The last click on the form is the detector cross of the next map.
    ''' </summary>
    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Stored only. The values take effect at the next Button3 click, when they are passed to
        ' the graph routine.
        MouseX = e.X
        MouseY = e.Y
    End Sub

End Class
