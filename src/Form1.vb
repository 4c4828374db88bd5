Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only by GraphWrite3D and GraphWrite3DL; when checked, the detector marker gets two
    ''' raised ends and a top edge.
    ''' </summary>
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' When checked, all three drawing methods add per-column grid lines, and the 3D methods also
    ''' add red leader lines from the detector marker to the right edge.
    ''' </summary>
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox

#Region "描画"

    '---solid---'
    Public Sub GraphWrite2D(ByVal DetMode As String, ByVal Xstart As Single, ByVal Ystart As Single, ByVal Xwidth As Single, ByVal Yheight As Single, ByVal YdataNumber As Integer,
                          ByVal XdataNumber As Integer, ByVal Xzero As Integer, ByVal Xscale As Integer, ByVal Yzero As Single, ByVal Yscale As Single, ByVal DspSlope As Single,
                          ByVal Dia As Integer, ByVal N As Single, ByVal Linhibit As Integer, ByVal Hinhibit As Integer, DataP(,) As Double, DataN(,) As Double,
                          ByVal X As Integer, ByVal Y As Integer)

        ' Drawing goes through a Graphics created for this call and disposed at the end of the
        ' method.
        Dim g As Graphics = Me.CreateGraphics()
        Dim b2 As New SolidBrush(Color.Blue)
        Dim penBrack1 As New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        Dim penBrack2 As New Pen(Color.FromArgb(255, 0, 0, 0), 2)
        Dim penBrack3 As New Pen(Color.FromArgb(255, 0, 0, 0), 3)

        Dim penBlueth1 As New Pen(Color.FromArgb(255, 0, 0, 255), 1)
        Dim penBluethV As New Pen(Color.FromArgb(255, 0, 0, 255), 2)
        Dim penRed1 As New Pen(Color.FromArgb(255, 255, 0, 0), 1)
        Dim penRedV As New Pen(Color.FromArgb(255, 255, 0, 0), 2)
        Dim penGray1 As New Pen(Color.FromArgb(255, 150, 150, 150), 1)
        Dim penGrayV As New Pen(Color.FromArgb(255, 150, 150, 150), 2)

        Dim bm As New SolidBrush(Color.White)
        Dim YdataStep As Single
        g.FillRectangle(bm, Xstart, Ystart, Xwidth, Yheight)

        g.DrawLine(Pens.SlateGray, Xstart, Ystart + Yheight, Xstart + Xwidth, Ystart + Yheight)
        g.DrawLine(Pens.SlateGray, Xstart, Ystart, Xstart + Xwidth, Ystart)
        g.DrawLine(Pens.SlateGray, Xstart, Ystart, Xstart, Ystart + Yheight)
        g.DrawLine(Pens.SlateGray, Xstart + Xwidth, Ystart, Xstart + Xwidth, Ystart + Yheight)

        Dim Y0, Xa As Single
        ' Y0 is the pixel row of data value zero. Example: Ystart 10, Yheight 200, Yzero 25,
        ' Yscale 100 gives Y0 = 10 + 200 - 50 = 160.
        Y0 = Ystart + Yheight - Yheight * Yzero / Yscale
        g.DrawLine(Pens.SlateGray, Xstart, Y0, Xstart + Xwidth, Y0)
        g.DrawLine(Pens.SlateGray, Xstart + Xzero, Ystart, Xstart + Xzero, Ystart + Yheight)

        Dim i, j As Integer
        ' Vertical spacing between consecutive rows, e.g. Yheight 200 with YdataNumber 50 gives 4
        ' px per row.
        YdataStep = Yheight / YdataNumber

        Dim Ax, Ay, Bx, By As Single
        Dim Py, Mx As Single
        Dim pS1DspSlope, pS1DspSlopeY As Single

        If CheckBox5.Checked Then
            '---scale line2---
            For i = 0 To XdataNumber - 1
                Xa = Xstart + Xwidth * i / XdataNumber
                Ax = Xa
                Bx = Xa
                Ay = Y0
                By = Y0 - Yheight
                ' Both ends must lie inside the frame, allowing 0.2 px of slack. Since By is Y0 -
                ' Yheight, this holds only when Y0 sits within 0.2 px of the bottom edge (Yzero
                ' near 0), so the grid vanishes for any other zero level.
                If Ay >= Ystart - 0.2 And Ay <= Ystart + Yheight + 0.2 And By >= Ystart - 0.2 And By <= Ystart + Yheight + 0.2 Then
                    g.DrawLine(penGray1, Ax, Ay, Bx, By)
                End If
            Next
        End If

        Xa = Xstart
        Ax = Xa
        Bx = Xa + Xwidth
        Ay = Y0
        g.DrawLine(penGray1, Ax, Ay, Bx, Ay)
        Ay = Ay - pS1DspSlopeY * (YdataNumber - 1) / 2
        Ax = Ax + pS1DspSlope * (YdataNumber - 1) / 2
        g.DrawLine(penGray1, Ax, Ay, Bx, Ay)
        Ay = Ay - pS1DspSlopeY * (YdataNumber - 1) / 2
        Ax = Ax + pS1DspSlope * (YdataNumber - 1) / 2
        g.DrawLine(penGray1, Ax, Ay, Bx, Ay)

        ' Columns before Linhibit are skipped, and the last Hinhibit rows are left out of every
        ' trace.
        For i = Linhibit To XdataNumber - 1
            Xa = Xstart + Xwidth * i / XdataNumber
            ' Each pass reads rows j and j+1, so the first dimension of DataP and DataN must reach
            ' index YdataNumber - Hinhibit, and the second must reach XdataNumber - 1.
            For j = 0 To YdataNumber - 1 - Hinhibit
                ' POS. plots DataP as is, NEG. plots the negated DataN, and FULL plots the larger
                ' of DataP and |DataN|. Any other DetMode leaves Py and Mx from the previous pass,
                ' which are zero on the very first pass.
                If DetMode = "POS." Then
                    Py = DataP(j, i)
                    Mx = DataP(j + 1, i)
                ElseIf DetMode = "NEG." Then
                    Py = -DataN(j, i)
                    Mx = -DataN(j + 1, i)
                ElseIf DetMode = "FULL" Then
                    Py = Math.Max(DataP(j, i), Math.Abs(DataN(j, i)))
                    Mx = Math.Max(DataP(j + 1, i), Math.Abs(DataN(j + 1, i)))
                End If
                ' A value deflects the trace horizontally from the column's x position by Yheight
                ' * value / Yscale; the row index alone sets the height.
                Ax = Xa + pS1DspSlope * j + Yheight * Py / Yscale
                Bx = Xa + pS1DspSlope * (j + 1) + Yheight * Mx / Yscale
                Ay = Y0 - YdataStep * j
                By = Y0 - YdataStep * (j + 1)
                ' Segments with either end more than 0.2 px outside the frame are dropped whole
                ' rather than clipped.
                If Ay > Ystart - 0.2 And Ay < Ystart + Yheight + 0.2 And By > Ystart - 0.2 And By < Ystart + Yheight + 0.2 Then
                    g.DrawLine(penBrack2, Ax, Ay, Bx, By)
                End If
            Next
        Next
        Dim dia1, dia2 As Single
        Xa = Xstart + 0.1
        Ax = Xa
        Bx = Xa + Xwidth
        ' The Dia band is centred on the middle of the plot height and spans Dia rows. Example: Y0
        ' 160, Yheight 200, YdataStep 4, Dia 10 gives lines at 40 and 80.
        dia1 = Y0 - Yheight / 2 - YdataStep * Dia / 2
        dia2 = Y0 - Yheight / 2 + YdataStep * Dia / 2
        ' A thick red bar at the left edge marks the band height, and two thin lines carry its
        ' limits across the whole width.
        g.DrawLine(penRedV, Ax, dia1, Ax, dia2)
        g.DrawLine(penRed1, Ax, dia1, Xa + Xwidth, dia1)
        g.DrawLine(penRed1, Ax, dia2, Xa + Xwidth, dia2)

        Ax = Xa + Xwidth * N / XdataNumber
        Bx = Ax
        Ay = Y0
        By = Y0 - Yheight
        g.DrawLine(penBluethV, Ax, Ay, Bx, By)

        '---主ディテクタ位置---'
        If X > 0 And Y > 0 Then
            g.DrawLine(penRed1, X + 4, Y, X - 4, Y)
            g.DrawLine(penRed1, X, Y - 4, X, Y + 4)
        End If
        g.Dispose()

    End Sub

    Public Sub GraphWrite3D(ByVal DetMode As String, ByVal Xstart As Single, ByVal Ystart As Single, ByVal Xwidth As Single, ByVal Yheight As Single, ByVal YdataNumber As Integer,
                          ByVal XdataNumber As Integer, ByVal Xzero As Integer, ByVal Xscale As Integer, ByVal Yzero As Single, ByVal Yscale As Single, ByVal DspSlope As Single, ByVal DspSlopeR As Single,
                          ByVal Dia As Integer, ByVal N As Single, ByVal Linhibit As Integer, ByVal Hinhibit As Integer, DataP(,) As Double, DataN(,) As Double, ByVal X As Integer, ByVal Y As Integer)

        Dim g As Graphics = Me.CreateGraphics()
        Dim b2 As New SolidBrush(Color.Blue)
        Dim penBrack1 As New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        Dim penBrack2 As New Pen(Color.FromArgb(255, 0, 0, 0), 2)
        Dim penBrack3 As New Pen(Color.FromArgb(255, 0, 0, 0), 3)

        Dim penBlueth1 As New Pen(Color.FromArgb(255, 0, 0, 255), 1)
        Dim penBluethV As New Pen(Color.FromArgb(255, 0, 0, 255), 2)
        Dim penRed1 As New Pen(Color.FromArgb(255, 255, 0, 0), 1)
        Dim penRedV As New Pen(Color.FromArgb(255, 255, 0, 0), 2)
        Dim penGray1 As New Pen(Color.FromArgb(255, 150, 150, 150), 1)
        Dim penGrayV As New Pen(Color.FromArgb(255, 150, 150, 150), 2)

        Dim i, j As Integer
        Dim YdataStep As Single
        Dim Py1 As Single
        Dim pS1DspSlope, pS1DspSlopeY As Single
        Dim bm As New SolidBrush(Color.White)

        ' Every row index moves a point by a vector of length DspSlopeR / YdataNumber at DspSlope
        ' degrees above horizontal. Example: DspSlopeR 90, YdataNumber 30, DspSlope 30 gives 3 px
        ' per row, split into about 2.6 px right and 1.5 px up.
        pS1DspSlope = DspSlopeR / YdataNumber
        pS1DspSlopeY = pS1DspSlope * Math.Sin(DspSlope / 180 * Math.PI)
        pS1DspSlope = pS1DspSlope * Math.Cos(DspSlope / 180 * Math.PI)
        g.FillRectangle(bm, Xstart, Ystart, Xwidth, Yheight)

        g.DrawLine(Pens.SlateGray, Xstart, Ystart + Yheight, Xstart + Xwidth, Ystart + Yheight)
        g.DrawLine(Pens.SlateGray, Xstart, Ystart, Xstart + Xwidth, Ystart)
        g.DrawLine(Pens.SlateGray, Xstart, Ystart, Xstart, Ystart + Yheight)
        g.DrawLine(Pens.SlateGray, Xstart + Xwidth, Ystart, Xstart + Xwidth, Ystart + Yheight)

        Dim Y0, Xa As Single
        ' Y0 is the baseline that all depth rows are offset from.
        Y0 = Ystart + Yheight - Yheight * Yzero / Yscale
        g.DrawLine(Pens.SlateGray, Xstart, Y0, Xstart + Xwidth, Y0)
        g.DrawLine(Pens.SlateGray, Xstart + Xzero, Ystart, Xstart + Xzero, Ystart + Yheight)

        YdataStep = Yheight / YdataNumber / 2

        '---scale line1---
        Dim Ax1, Ay1, Bx1, By1 As Single
        ' Each grid line follows the oblique row direction from row 0 to the last row at its
        ' column's x. The whole line is drawn only if both ends stay in the frame.
        If CheckBox5.Checked Then
            For i = 0 To XdataNumber - 1
                Xa = Xstart + Xwidth * i / XdataNumber
                Ax1 = Xa
                Bx1 = Xa + pS1DspSlope * (YdataNumber - 1)
                Ay1 = Y0
                By1 = Y0 - pS1DspSlopeY * (YdataNumber - 1)
                If Ay1 >= Ystart - 0.2 And Ay1 <= Ystart + Yheight + 0.2 And By1 >= Ystart - 0.2 And By1 <= Ystart + Yheight + 0.2 Then
                    g.DrawLine(penGray1, Ax1, Ay1, Bx1, By1)
                End If
            Next
        End If

        ' Three horizontal gray lines mark the heights of row 0, the middle row (YdataNumber - 1)
        ' / 2 and the last row. Each later line starts at its row's oblique x offset, so it begins
        ' further right.
        Xa = Xstart
        Ax1 = Xa
        Bx1 = Xa + Xwidth
        Ay1 = Y0
        g.DrawLine(penGray1, Ax1, Ay1, Bx1, Ay1)
        Ay1 = Ay1 - pS1DspSlopeY * (YdataNumber - 1) / 2
        Ax1 = Ax1 + pS1DspSlope * (YdataNumber - 1) / 2
        g.DrawLine(penGray1, Ax1, Ay1, Bx1, Ay1)
        Ay1 = Ay1 - pS1DspSlopeY * (YdataNumber - 1) / 2
        Ax1 = Ax1 + pS1DspSlope * (YdataNumber - 1) / 2
        g.DrawLine(penGray1, Ax1, Ay1, Bx1, Ay1)

        Dim My1 As Single
        ' Traces run up each column through consecutive rows: x follows the row's oblique offset,
        ' and y is the row's baseline lifted by Yheight * value / Yscale.
        For i = Linhibit To XdataNumber - 1
            Xa = Xstart + Xwidth * i / XdataNumber
            For j = 0 To YdataNumber - 1 - Hinhibit
                If DetMode = "POS." Then
                    Py1 = DataP(j, i)
                    My1 = DataP(j + 1, i)
                ElseIf DetMode = "NEG." Then
                    Py1 = -DataN(j, i)
                    My1 = -DataN(j + 1, i)
                ElseIf DetMode = "FULL" Then
                    Py1 = Math.Max(DataP(j, i), Math.Abs(DataN(j, i)))
                    My1 = Math.Max(DataP(j + 1, i), Math.Abs(DataN(j + 1, i)))
                End If
                Ax1 = Xa + pS1DspSlope * j
                Bx1 = Xa + pS1DspSlope * (j + 1)
                Ay1 = Y0 - Yheight * Py1 / Yscale - pS1DspSlopeY * j
                By1 = Y0 - Yheight * My1 / Yscale - pS1DspSlopeY * (j + 1)
                If Ay1 > Ystart - 0.2 And Ay1 < Ystart + Yheight + 0.2 And By1 > Ystart - 0.2 And By1 < Ystart + Yheight + 0.2 Then
                    g.DrawLine(penBrack2, Ax1, Ay1, Bx1, By1)
                End If
            Next
        Next

        Dim Ax2, Ay2 As Single
        ' After the For loop, j holds YdataNumber - Hinhibit, one past its last pass, so this
        ' block profiles that row across all columns from 0. Xa is reused here as a y value: that
        ' row's baseline.
        If Not Hinhibit = 0 Then
            Xa = Y0 - pS1DspSlopeY * (YdataNumber - Hinhibit)
            For i = 0 To XdataNumber - 2
                If DetMode = "POS." Then
                    Py1 = DataP(j, i)
                    My1 = DataP(j, i + 1)
                ElseIf DetMode = "NEG." Then
                    Py1 = -DataN(j, i)
                    My1 = -DataN(j, i + 1)
                ElseIf DetMode = "FULL" Then
                    Py1 = Math.Max(DataP(j, i), Math.Abs(DataN(j, i)))
                    My1 = Math.Max(DataP(j, i + 1), Math.Abs(DataN(j, i + 1)))
                End If
                ' Segment ends are the x positions of columns i and i+1, both shifted by row j's
                ' oblique offset.
                Ax1 = Xstart + Xwidth * i / XdataNumber + pS1DspSlope * j
                Ax2 = Xstart + Xwidth * (i + 1) / XdataNumber + pS1DspSlope * j
                ' For the first column, a vertical blue tick runs from the baseline up to column
                ' 1's value. The first segment then stays level at that height, and later segments
                ' use the values of columns i and i+1.
                If i = 0 Then
                    Ay1 = Xa
                    Ay2 = Xa - Yheight * My1 / Yscale
                    If Ay1 > Ystart - 0.2 And Ay1 < Ystart + Yheight + 0.2 And Ay2 > Ystart - 0.2 And Ay2 < Ystart + Yheight + 0.2 Then
                        g.DrawLine(penBlueth1, Ax1, Ay1, Ax1, Ay2)
                    End If
                    Ay2 = Xa - Yheight * My1 / Yscale
                    Ay1 = Ay2
                Else
                    Ay1 = Xa - Yheight * Py1 / Yscale
                    Ay2 = Xa - Yheight * My1 / Yscale
                End If
                If Ay1 > Ystart - 0.2 And Ay1 < Ystart + Yheight + 0.2 And Ay2 > Ystart - 0.2 And Ay2 < Ystart + Yheight + 0.2 Then
                    g.DrawLine(penBlueth1, Ax1, Ay1, Ax2, Ay2)
                End If
            Next
        End If

        '-----主ディテクタ位置---Arrow1-----
        Xa = Xstart
        ' The red marker lies along the oblique row direction and is centred on the middle row,
        ' spanning Dia rows. Example: YdataNumber 30 and Dia 10 put its ends at row positions 19.5
        ' and 9.5.
        Ax1 = Xa + pS1DspSlope * (Dia + YdataNumber - 1) / 2
        Bx1 = Xa + pS1DspSlope * (-1 * Dia + YdataNumber - 1) / 2
        Ay1 = Y0 - pS1DspSlopeY * (Dia + YdataNumber - 1) / 2
        By1 = Y0 - pS1DspSlopeY * (-1 * Dia + YdataNumber - 1) / 2
        g.DrawLine(penRedV, Ax1, Ay1, Bx1, By1)

        If RadioButton5.Checked Then
            ' Both ends are raised by pS1DspSlopeY * Dia and joined by a top edge, closing a
            ' four-sided outline over the marker.
            g.DrawLine(penRedV, Bx1, By1, Bx1, By1 - pS1DspSlopeY * Dia) '-片側のみ-'
            g.DrawLine(penRedV, Ax1, Ay1 - pS1DspSlopeY * Dia, Ax1, Ay1)
            g.DrawLine(penRedV, Ax1, Ay1 - pS1DspSlopeY * Dia, Bx1, By1 - pS1DspSlopeY * Dia)
        End If
        '-----呼び出し線-----'
        If CheckBox5.Checked Then g.DrawLine(penRed1, Ax1, Ay1, Xstart + Xwidth, Ay1)
        If CheckBox5.Checked Then g.DrawLine(penRed1, Bx1, By1, Xstart + Xwidth, By1)
        '-----------------'

        '-----デフォルトNデータ位置1本-----'
        Xa = Xstart + Xwidth * N / XdataNumber
        ' The column-N marker follows the oblique row direction from row 0 to the last row, using
        ' the same fractional-N placement as the other methods.
        Ax1 = Xa
        Bx1 = Xa + pS1DspSlope * (YdataNumber - 1)
        Ay1 = Y0
        By1 = Y0 - pS1DspSlopeY * (YdataNumber - 1)
        g.DrawLine(penBluethV, Ax1, Ay1, Bx1, By1)

        '---主ディテクタ位置---'
        If X > 0 And Y > 0 Then
            g.DrawLine(penRed1, X + 4, Y, X - 4, Y)
            g.DrawLine(penRed1, X, Y - 4, X, Y + 4)
        End If
        g.Dispose()

    End Sub

    Public Sub GraphWrite3DL(ByVal DetMode As String, ByVal Xstart As Single, ByVal Ystart As Single, ByVal Xwidth As Single, ByVal Yheight As Single, ByVal YdataNumber As Integer,
                          ByVal XdataNumber As Integer, ByVal Xzero As Integer, ByVal Xscale As Integer, ByVal Yzero As Single, ByVal Yscale As Single, ByVal DspSlope As Single, ByVal DspSlopeR As Single,
                          ByVal Dia As Integer, ByVal N As Single, ByVal Linhibit As Integer, ByVal Hinhibit As Integer, DataP(,) As Double, DataN(,) As Double, ByVal X As Integer, ByVal Y As Integer)

        Dim g As Graphics = Me.CreateGraphics()
        Dim b2 As New SolidBrush(Color.Blue)
        Dim penBrack1 As New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        Dim penBrack2 As New Pen(Color.FromArgb(255, 0, 0, 0), 2)
        Dim penBrack3 As New Pen(Color.FromArgb(255, 0, 0, 0), 3)

        Dim penBlueth1 As New Pen(Color.FromArgb(255, 0, 0, 255), 1)
        Dim penBluethV As New Pen(Color.FromArgb(255, 0, 0, 255), 2)
        Dim penRed1 As New Pen(Color.FromArgb(255, 255, 0, 0), 1)
        Dim penRedV As New Pen(Color.FromArgb(255, 255, 0, 0), 2)
        Dim penGray1 As New Pen(Color.FromArgb(255, 150, 150, 150), 1)
        Dim penGrayV As New Pen(Color.FromArgb(255, 150, 150, 150), 2)

        Dim i, j As Integer
        Dim YdataStep As Single
        Dim Ay2, By2 As Single
        Dim Py1 As Single
        Dim pS1DspSlope, pS1DspSlopeY As Single
        Dim bm As New SolidBrush(Color.White)

        ' Uses the same per-row oblique step as GraphWrite3D, so both views line up for the same
        ' DspSlope and DspSlopeR.
        pS1DspSlope = DspSlopeR / YdataNumber
        pS1DspSlopeY = pS1DspSlope * Math.Sin(DspSlope / 180 * Math.PI)
        pS1DspSlope = pS1DspSlope * Math.Cos(DspSlope / 180 * Math.PI)
        g.FillRectangle(bm, Xstart, Ystart, Xwidth, Yheight)

        g.DrawLine(Pens.SlateGray, Xstart, Ystart + Yheight, Xstart + Xwidth, Ystart + Yheight)
        g.DrawLine(Pens.SlateGray, Xstart, Ystart, Xstart + Xwidth, Ystart)
        g.DrawLine(Pens.SlateGray, Xstart, Ystart, Xstart, Ystart + Yheight)
        g.DrawLine(Pens.SlateGray, Xstart + Xwidth, Ystart, Xstart + Xwidth, Ystart + Yheight)

        Dim Y0, Xa As Single
        Y0 = Ystart + Yheight - Yheight * Yzero / Yscale
        g.DrawLine(Pens.SlateGray, Xstart, Y0, Xstart + Xwidth, Y0)
        g.DrawLine(Pens.SlateGray, Xstart + Xzero, Ystart, Xstart + Xzero, Ystart + Yheight)

        YdataStep = Yheight / YdataNumber / 2

        '---scale line1---
        Dim Ax1, Ay1, Bx1, By1 As Single
        If CheckBox5.Checked Then
            For i = 0 To XdataNumber - 1
                Xa = Xstart + Xwidth * i / XdataNumber
                Ax1 = Xa
                Bx1 = Xa + pS1DspSlope * (YdataNumber - 1)
                Ay1 = Y0
                By1 = Y0 - pS1DspSlopeY * (YdataNumber - 1)
                If Ay1 >= Ystart - 0.2 And Ay1 <= Ystart + Yheight + 0.2 And By1 >= Ystart - 0.2 And By1 <= Ystart + Yheight + 0.2 Then
                    g.DrawLine(penGray1, Ax1, Ay1, Bx1, By1)
                End If
            Next
        End If

        Xa = Xstart
        Ax1 = Xa
        Bx1 = Xa + Xwidth
        Ay1 = Y0
        g.DrawLine(penGray1, Ax1, Ay1, Bx1, Ay1)
        Ay1 = Ay1 - pS1DspSlopeY * (YdataNumber - 1) / 2
        Ax1 = Ax1 + pS1DspSlope * (YdataNumber - 1) / 2
        g.DrawLine(penGray1, Ax1, Ay1, Bx1, Ay1)
        Ay1 = Ay1 - pS1DspSlopeY * (YdataNumber - 1) / 2
        Ax1 = Ax1 + pS1DspSlope * (YdataNumber - 1) / 2
        g.DrawLine(penGray1, Ax1, Ay1, Bx1, Ay1)

        Dim My1 As Single
        ' Each row is drawn as a line across the columns. Its baseline rises by pS1DspSlopeY per
        ' row, and its x positions shift by pS1DspSlope per row.
        For j = 0 To YdataNumber - 1 - Hinhibit
            Ay1 = Y0 - pS1DspSlopeY * j
            ' The loop stops at XdataNumber - 2 because each segment reads columns i and i+1. The
            ' rows read go only up to YdataNumber - 1 - Hinhibit.
            For i = Linhibit To XdataNumber - 2
                If DetMode = "POS." Then
                    Py1 = DataP(j, i)
                    My1 = DataP(j, i + 1)
                ElseIf DetMode = "NEG." Then
                    Py1 = -DataN(j, i)
                    My1 = -DataN(j, i + 1)
                ElseIf DetMode = "FULL" Then
                    Py1 = Math.Max(DataP(j, i), Math.Abs(DataN(j, i)))
                    My1 = Math.Max(DataP(j, i + 1), Math.Abs(DataN(j, i + 1)))
                End If
                Ax1 = Xstart + Xwidth * i / XdataNumber + pS1DspSlope * j
                Bx1 = Xstart + Xwidth * (i + 1) / XdataNumber + pS1DspSlope * j
                ' Both ends are lifted from the row baseline Ay1 by Yheight * value / Yscale.
                ' Segments with either end outside the frame by more than 0.2 px are skipped.
                Ay2 = Ay1 - Yheight * Py1 / Yscale
                By2 = Ay1 - Yheight * My1 / Yscale
                If Ay2 > Ystart - 0.2 And Ay2 < Ystart + Yheight + 0.2 And By2 > Ystart - 0.2 And By2 < Ystart + Yheight + 0.2 Then
                    g.DrawLine(penBrack2, Ax1, Ay2, Bx1, By2)
                End If
            Next
        Next

        '-----主ディテクタ位置---Arrow1-----'
        Xa = Xstart
        ' The detector marker, optional raised outline, leader lines and N marker below repeat the
        ' geometry of GraphWrite3D.
        Ax1 = Xa + pS1DspSlope * (Dia + YdataNumber - 1) / 2
        Bx1 = Xa + pS1DspSlope * (-1 * Dia + YdataNumber - 1) / 2
        Ay1 = Y0 - pS1DspSlopeY * (Dia + YdataNumber - 1) / 2
        By1 = Y0 - pS1DspSlopeY * (-1 * Dia + YdataNumber - 1) / 2
        g.DrawLine(penRedV, Ax1, Ay1, Bx1, By1)

        If RadioButton5.Checked Then
            g.DrawLine(penRedV, Bx1, By1, Bx1, By1 - pS1DspSlopeY * Dia) '-片側のみ-'
            g.DrawLine(penRedV, Ax1, Ay1 - pS1DspSlopeY * Dia, Ax1, Ay1)
            g.DrawLine(penRedV, Ax1, Ay1 - pS1DspSlopeY * Dia, Bx1, By1 - pS1DspSlopeY * Dia)
        End If
        '-----呼び出し線-----'
        If CheckBox5.Checked Then g.DrawLine(penRed1, Ax1, Ay1, Xstart + Xwidth, Ay1)
        If CheckBox5.Checked Then g.DrawLine(penRed1, Bx1, By1, Xstart + Xwidth, By1)
        '-----------------'

        '-----デフォルトNデータ位置1本-----'
        Xa = Xstart + Xwidth * N / XdataNumber
        Ax1 = Xa
        Bx1 = Xa + pS1DspSlope * (YdataNumber - 1)
        Ay1 = Y0
        By1 = Y0 - pS1DspSlopeY * (YdataNumber - 1)
        g.DrawLine(penBluethV, Ax1, Ay1, Bx1, By1)

        '---主ディテクタ位置---'
        If X > 0 And Y > 0 Then
            g.DrawLine(penRed1, X + 4, Y, X - 4, Y)
            g.DrawLine(penRed1, X, Y - 4, X, Y + 4)
        End If
        g.Dispose()

    End Sub

    ''' <summary>
    ''' AB is an angle in radians, because it goes straight into Math.Sin. VL, VT and Vw act as
    ''' speeds in the ratios below, and R and Rw enter only as factors of the ratio Rw * Vw / (R *
    ''' VL).
    ''' </summary>
    Public Function calcTll(ByVal AB As Double, ByVal VT As Double, ByVal VL As Double, ByVal R As Double, ByVal Vw As Double, ByVal Rw As Double) As Double

        Dim angB As Double
        Dim angT As Double
        Dim sin1 As Double
        Dim Tll As Double
        Dim ans As Double

        ' Snell-type relation: sin(angB) = (VL / Vw) * sin(AB). If the ratio exceeds 1 in
        ' magnitude, Math.Asin returns NaN and the result becomes NaN.
        sin1 = VL / Vw * Math.Sin(AB)
        angB = Math.Asin(sin1)
        ' angT uses the same relation with VT in place of VL.
        angT = Math.Asin(Math.Sin(AB) * VT / Vw)
        ' Tll is the denominator term. At AB = 0, both Math.Sin(2 * angB) and Math.Sin(2 * angT)
        ' are 0, so Tll reduces to 1 + z with z = Rw * Vw / (R * VL).
        Tll = Math.Pow((VT / VL), 2) * Math.Sin(2 * angB) * Math.Sin(2 * angT) + Math.Pow((Math.Cos(2 * angT)), 2) + Rw * Vw / R / VL * Math.Cos(angB) / Math.Cos(AB)
        ' At AB = 0 the product becomes 4z / (1 + z)^2. Example: z = 1 gives 4 / 4 = 1, and z = 3
        ' gives 12 / 16 = 0.75.
        ans = 4.0# / Tll / Tll * Rw * Vw * Math.Cos(angB) * Math.Pow((Math.Cos(2 * angT)), 2)
        ans *= Math.Cos(angB) / R / VL / Math.Cos(AB)

        calcTll = ans

    End Function

#End Region
End Class
