' Simulates the wave a transducer of width or diameter D receives from a source pulse refracted at
' a boundary, using Snell's-law speed ratios, and draws the source and received waves on the form.
' CalcOnePoints reads the window's inputs and builds SourceWave as one period of 1 - cos or sin.
' It smooths that wave with CalcFIRfilter, optionally differentiates it with CalcDiffFilter, and
' then calls CalcReceiveWaveAt. CalcReceiveWaveAt packs the check boxes and model name into a mode
' string for CalcReceiveWave, which sums delayed, weighted copies of the source over the ray
' angles that reach the transducer, post-processes the sum and returns its peak. The fields
' iWavelength, iXtalThickness, SourceWave, ReceiveWave and iCurrentReceiveDataNumber are shared,
' so CalcOnePoints sets them before the display routines and WaveSave read them.
Option Explicit On
Option Strict On
Imports Microsoft.VisualBasic
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Length of the receive buffer in samples; the j and k limits in CalcReceiveWave keep every
    ''' write into data below it.
    ''' </summary>
    Const iReceiveDataMax As Integer = 12000
    ''' <summary>
    ''' Samples per unit of path length: an extra path of 0.2 becomes a delay of 10 samples.
    ''' </summary>
    Const iWaveResolution As Integer = 50
    ''' <summary>
    ''' Samples in one period of the source wave, read from the window by CalcOnePoints.
    ''' </summary>
    Private iWavelength As Integer
    Private SourceWave() As Double
    Private ReceiveWave() As Double
    ''' <summary>
    ''' Number of samples averaged by the 'i' option of CalcReceiveWave; it also widens the part of
    ''' the receive buffer that is cleared and saved.
    ''' </summary>
    Private iXtalThickness As Integer

    ''' <summary>
    ''' Last index cleared by the latest CalcReceiveWave call; WaveSave writes up to it.
    ''' </summary>
    Private iCurrentReceiveDataNumber As Integer

    Private maxDataPos As Double
    Private maxDataNeg As Double

    ''' <summary>
    ''' Builds the received wave in data and returns the peak chosen by PeakMode. For each ray angle
    ''' between the transducer edges it adds a copy of wave, shifted by the ray's extra path and
    ''' scaled by a weight. Mode holds three flag characters followed by the model name, in the
    ''' order CalcReceiveWaveAt builds them. Visual Basic names ignore case, so inside this function
    ''' iWavelength and iWaveResolution mean the parameters iWaveLength and iWaveResolution, while
    ''' iXtalThickness is still the field.
    ''' </summary>
    Public Function CalcReceiveWave(ByVal Mode As String, ByVal PeakMode As String, ByVal iWaveLength As Integer, ByVal iWaveResolution As Integer, _
                                    ByVal L As Double, ByVal D As Double, ByVal H As Double, ByVal Alimit As Double, _
                                    ByVal Vw As Double, ByVal Rw As Double, ByVal Vl As Double, ByVal Vt As Double, ByVal R As Double, _
                                    ByVal wave() As Double, ByVal data() As Double) As Double
        Dim t, x, t1, t2, t3, t4, t5 As Double
        Dim rr As Double
        Dim halft, dist As Double
        Dim alfa As Double
        Dim beta, beta0, theta, theta0, fai, rai, rao As Double
        Dim distM As Double
        Dim i, j, k, idx As Integer
        Dim Mode1 As String
        Dim Mode2 As String
        Dim Mode3 As String
        Dim Mode4 As String
        Dim Den, Alpha2 As Double
        Dim dT As Double
        Dim aTheta, aMax As Double


        ' The split is by position: a first character 'y' picks the coefficient formula over the
        ' plain cosine weight, a second 'd' turns on differentiation, a third 'i' turns on
        ' thickness averaging, and the rest names the model.
        Mode1 = Mid(Mode, 1, 1)
        Mode2 = Mid(Mode, 2, 1)
        Mode3 = Mid(Mode, 3, 1)
        Mode4 = Mid(Mode, 4)

        ' Used as in Snell's law: alfa = theta * Sin(angle) is the sine of the refracted angle,
        ' and alfa >= 1 means there is no refracted ray.
        theta = Vl / Vw

        Alpha2 = Alimit

        ' t and t1 are the angles from the centre line to the two edges of a transducer of width D
        ' whose centre is offset by H at distance L; t2 points at its centre. Example: L = 10, D =
        ' 4, H = 0 gives t = Atan(0.2) = 0.1974 and t1 = -0.1974, so halft = 0.3948.
        t = D / 2 + H
        t1 = H - D / 2
        t = Atan(t / L)
        t1 = Atan(t1 / L)
        t2 = Atan(H / L)
        halft = Abs(t - t1)

        ' t4 and t5 bound the angle across the transducer in the second direction used by the 3D
        ' models, which ignore H there; t3 is that angular width.
        t4 = D / 2
        t5 = -D / 2
        t4 = Atan(t4 / L)
        t5 = Atan(t5 / L)
        t3 = Abs(t4 - t5)

        ' A ray at an angle travels L * (1 / Cos(angle) - 1) farther than the direct path L. In
        ' the example that is 10 * (1.0198 - 1) = 0.198, which at 50 samples per unit is 9.9, so k
        ' = CInt(9.9) + 1 = 11.
        distM = MAX(L * ((1 / Cos(t)) - 1), L * ((1 / Cos(t1)) - 1))
        ' The 3D models delay by Cos(rai) × Cos(fai), with fai up to t4, so their corners arrive later.
        If InStr(Mode4, "3D") > 0 Then distM = MAX(L * ((1 / (Cos(t) * Cos(t4))) - 1), L * ((1 / (Cos(t1) * Cos(t4))) - 1))
        ' Delay of the farthest ray in samples; k sets how far past iWavelength the later loops run,
        ' within the buffer.
        k = Min(CInt(distM * iWaveResolution) + 1, iReceiveDataMax - iWavelength - iXtalThickness) '遅延量が最大
        ' Zeroes data from 0 to iWavelength - 1 + k + iXtalThickness, so sums from an earlier call
        ' do not remain; with k = 11, iWavelength = 100 and iXtalThickness = 5 that is indices 0
        ' to 115.
        iCurrentReceiveDataNumber = iWavelength - 1 + k + iXtalThickness
        For i = 0 To iCurrentReceiveDataNumber
            data(i) = 0
        Next i

        Den = 0.1 * (R * Vl + Rw * Vw) / (2 * R * Vl)

        ' Each model steps the angle across the transducer in 100 equal parts: dT across t1..t and
        ' dist across t5..t4.
        dT = (t - t1) / 100
        dist = (t4 - t5) / 100
        ' x divides the sum at the end; the 2D cases set 100 and the 3D cases 10000, which also
        ' stays when Mode4 matches no case.
        x = 10000

        Select Case Mode4
            'CALCWAVE.MAC,TRANS.MAC のP900 ~ 920 　及びOBL906.MAC,OBL907.MAC 参照
            Case "Circle2D"
                ' Circle2D makes one sweep across the transducer; only angles strictly inside
                ' ±Alpha2 contribute.
                For rai = t1 To t Step dT
                    'wave (None) Look Perpendicular to Transducer Circle D)
                    '振動子に垂直な方向から見ている 円形振動子
                    alfa = theta * Sin(Abs(rai))
                    rr = Asin(alfa)
                    ' rao is found like rr but with the ratio Vt / Vw for the second speed.
                    rao = Asin(Sin(Abs(rai)) * Vt / Vw)  'j1
                    If rai < Alpha2 And rai > -Alpha2 Then

                        ' With 'y' the weight comes from the coefficient formula in rr, rao and
                        ' the ratio of Rw * Vw to R * Vl, and a ray past the critical angle (alfa
                        ' >= 1) adds nothing. Without 'y' the weight is Cos(rai) whatever alfa is.
                        If Mode1 = "y" Then
                            'Original Program
                            If (alfa < 1) Then
                                Den = (Vt / Vl) ^ 2 * Sin(2 * rr) * Sin(2 * rao) + Cos(2 * rao) ^ 2 + Rw * Vw / R / Vl * Cos(rr) / Cos(rai)
                                beta = 4 / Den / Den * Rw * Vw * Cos(rr) * Cos(2 * rao) ^ 2   'tx12
                                beta *= 0.2 * Cos(rr) / R / Vl / Cos(rai)
                            Else
                                beta = 0 'X0
                            End If


                        Else
                            'Direct or Normal Incident Model
                            beta = Cos(rai)
                        End If


                        ' Scales by the step width halft and by Sqrt(Cos(rai)). It also scales by
                        ' the half-chord of a circle of diameter D at distance L * (Tan(rai) -
                        ' Tan(t2)) from its centre, which is D / 2 at the centre ray and shrinks
                        ' toward the edges.
                        beta = beta * halft / Sqrt(1 / Cos(rai)) * _
                               Sqrt((D * D / 4) - Round((L * L * Pow(Tan(rai) - Tan(t2), 2)), 6))   ' C2
                        ' Delay in samples for this ray; the guard keeps data(i + j) inside the
                        ' buffer for the whole pulse.
                        j = CInt(L * ((1 / Cos(rai)) - 1) * iWaveResolution)
                        If j < iReceiveDataMax - iWavelength Then
                            For i = 0 To iWavelength - 1
                                data(i + j) += beta * wave(i)
                            Next i    'i ループ
                        End If  'J < iWaveLengthTmax - iWaveLength
                    End If      ' rai < Alpha2
                Next rai

                x = 100
            Case "Rect2D"

                For rai = t1 To t Step dT
                    alfa = theta * Sin(Abs(rai))
                    rr = Asin(alfa)
                    rao = Asin(Sin(Abs(rai)) * Vt / Vw)
                    If rai < Alpha2 And rai > -Alpha2 Then

                        If Mode1 = "y" Then
                            If (alfa < 1) Then
                                Den = (Vt / Vl) ^ 2 * Sin(2 * rr) * Sin(2 * rao) + Cos(2 * rao) ^ 2 + Rw * Vw / R / Vl * Cos(rr) / Cos(rai)
                                beta = 4 / Den / Den * Rw * Vw * Cos(rr) * Cos(2 * rao) ^ 2   'tx12
                                beta *= 0.2 * Cos(rr) / R / Vl / Cos(rai)
                            Else
                                beta = 0 'X0
                            End If
                        Else
                            'Direct or Normal Incident Model
                            beta = Cos(rai)
                        End If

                        ' Same as Circle2D but without the half-chord factor, so every angle
                        ' across the strip carries the same width.
                        beta = beta * halft / Sqrt(1 / Cos(rai))
                        j = CInt(L * ((1 / Cos(rai)) - 1) * iWaveResolution)
                        If j < iReceiveDataMax - iWavelength Then
                            For i = 0 To iWavelength - 1
                                data(i + j) += beta * wave(i)
                            Next i    'i ループ
                        End If
                    End If
                Next rai
                x = 100

            ' The interference models differ from the plain ones in three ways. Rays past the
            ' critical angle are skipped, the plain weight is Cos(beta0) of the refracted angle
            ' rather than of the incident angle, and the source is read stretched in time.
            Case "Rect2DI"
                'interference model

                For theta0 = t1 To t Step dT
                    If theta0 < Alpha2 And theta0 > -Alpha2 Then
                        alfa = theta * Sin(Abs(theta0))
                        If (alfa < 1) Then
                            beta0 = Asin(alfa)
                            rao = Asin(Sin(Abs(theta0)) * Vt / Vw)
                            If Mode1 = "y" Then
                                Den = (Vt / Vl) ^ 2 * Sin(2 * beta0) * Sin(2 * rao) + Cos(2 * rao) ^ 2 + Rw * Vw / R / Vl * Cos(beta0) / Cos(theta0)
                                beta = 4 / Den / Den * Rw * Vw * Cos(beta0) * Cos(2 * rao) ^ 2   'tx12
                                beta = 0.2 * Cos(beta0) * beta / R / Vl / Cos(theta0)
                            Else
                                'Direct or Normal Incident Model
                                beta = Cos(beta0)
                            End If
                            beta = beta * halft / Sqrt(1 / Cos(theta0))
                            j = CInt(L * ((1 / Cos(theta0)) - 1) * iWaveResolution)
                            If j < iReceiveDataMax - iWavelength Then
                                For i = 0 To iWavelength - 1
                                    ' Reads the source at i * Cos(beta0). For beta0 = 60 degrees,
                                    ' output sample 10 takes wave(5), so the pulse is stretched to
                                    ' twice its length and only its first half fits in iWavelength
                                    ' samples. beta0 lies in [0, π/2) here, so idx never exceeds
                                    ' i.
                                    idx = CInt(i * Cos(beta0))
                                    If idx < iWavelength Then data(i + j) += beta * wave(idx)
                                Next i    'i ループ
                            End If
                        End If 'Sin(beta0)>1
                    End If 'theta0 < Alpha2 And theta0 > -Alpha2 
                Next theta0
                x = 100

            Case "Circle2DI"
                'interference model
                For theta0 = t1 To t Step dT
                    If theta0 < Alpha2 And theta0 > -Alpha2 Then
                        alfa = theta * Sin(Abs(theta0))
                        If (alfa < 1) Then
                            beta0 = Asin(alfa)
                            rao = Asin(Sin(Abs(theta0)) * Vt / Vw)
                            If Mode1 = "y" Then
                                Den = (Vt / Vl) ^ 2 * Sin(2 * beta0) * Sin(2 * rao) + Cos(2 * rao) ^ 2 + Rw * Vw / R / Vl * Cos(beta0) / Cos(theta0)
                                beta = 4 / Den / Den * Rw * Vw * Cos(beta0) * Cos(2 * rao) ^ 2   'tx12
                                beta = 0.2 * Cos(beta0) * beta / R / Vl / Cos(theta0)
                            Else
                                'Direct or Normal Incident Model
                                beta = Cos(beta0)
                            End If
                            ' Same half-chord factor as Circle2D, rounded to 8 digits instead of
                            ' 6.
                            beta = beta * halft / Sqrt(1 / Cos(theta0)) * Sqrt((D * D / 4) - Round((L * L * (Pow(Tan(theta0) - Tan(t2), 2))), 8))
                            j = CInt(L * ((1 / Cos(theta0)) - 1) * iWaveResolution)
                            If j < iReceiveDataMax - iWavelength Then
                                For i = 0 To iWavelength - 1
                                    idx = CInt(i * Cos(beta0))
                                    If idx < iWavelength Then data(i + j) += beta * wave(idx)
                                Next    'i ループ
                            End If
                        End If 'Sin(beta0)>1
                    End If 'theta0 < Alpha2 And theta0 > -Alpha2 
                Next theta0
                x = 100

            Case "Rect3D"
                ' The 3D models sweep a 100 by 100 grid of angle pairs, rai across t1..t and fai
                ' across t5..t4, each kept only inside ±Alpha2.
                For rai = t1 To t Step dT
                    If rai < Alpha2 And rai > -Alpha2 Then
                        For fai = t5 To t4 Step dist
                            If fai < Alpha2 And fai > -Alpha2 Then
                                ' theta0 is the angle of the combined ray from the transducer
                                ' normal, with Cos(theta0) = Cos(rai) * Cos(fai); rai = fai = 0.1
                                ' gives theta0 of about 0.141.
                                theta0 = Acos(Cos(Abs(rai)) * Cos(Abs(fai)))
                                alfa = theta * Sin(theta0)
                                rr = Asin(alfa)
                                rao = Asin(Sin(theta0) * Vt / Vw)
                                ' In Rect3D and Circle3D a ray past the critical angle gets weight
                                ' 0 in both sub-modes, though its loop still runs.
                                If alfa < 1 Then
                                    If Mode1 = "y" Then
                                        Den = (Vt / Vl) ^ 2 * Sin(2 * rr) * Sin(2 * rao) + Cos(2 * rao) ^ 2 + Rw * Vw / R / Vl * Cos(rr) / Cos(theta0)
                                        beta = 4 / Den / Den * Rw * Vw * Cos(rr) * Cos(2 * rao) ^ 2                   'tx12
                                        beta *= 0.2 * Cos(rr) / R / Vl / Cos(theta0)
                                    Else
                                        beta = Cos(theta0)
                                    End If
                                Else
                                    beta = 0 'X0
                                End If
                                ' The weight per grid cell is the two angular widths times 1 /
                                ' Cos(theta0).
                                beta = beta * t3 * halft / Cos(theta0)    ' C4
                                ' The delay uses the extra path L * (1 / (Cos(rai) * Cos(fai)) -
                                ' 1), the same form as the 3D distM.
                                j = CInt(L * ((1 / (Cos(rai) * Cos(fai))) - 1) * iWaveResolution)
                                If j < iReceiveDataMax - iWavelength Then
                                    For i = 0 To iWavelength - 1
                                        data(i + j) += beta * wave(i)
                                    Next    'i ループ
                                End If
                            End If 'fai < Alpha2 And fai > -Alpha2
                        Next fai       'fai ループ
                    End If      'rai < Alpha2 And rai > -Alpha2
                Next rai       'rai ループ
                x = 10000
            Case "Circle3D"

                For rai = t1 To t Step dT
                    If rai < Alpha2 And rai > -Alpha2 Then
                        ' aTheta is the angle to the circle's edge in the fai direction at this
                        ' rai: the half-chord at offset L * (Tan(rai) - Tan(t2)) over L. If that
                        ' offset passes D / 2, the square root is NaN and every comparison with it
                        ' is false, so that rai adds nothing.
                        aTheta = Atan(Sqrt(D * D / 4 - (L * (Tan(rai) - Tan(t2))) ^ 2) / L)
                        For fai = t5 To t4 Step dist

                            If fai < Alpha2 And fai > -Alpha2 And fai < aTheta And fai > -aTheta Then
                                theta0 = Acos(Cos(Abs(rai)) * Cos(Abs(fai)))
                                alfa = theta * Sin(theta0)
                                rr = Asin(alfa)
                                rao = Asin(Sin(theta0) * Vt / Vw)
                                If alfa < 1 Then
                                    If Mode1 = "y" Then
                                        Den = (Vt / Vl) ^ 2 * Sin(2 * rr) * Sin(2 * rao) + Cos(2 * rao) ^ 2 + Rw * Vw / R / Vl * Cos(rr) / Cos(theta0)
                                        beta = 4 / Den / Den * Rw * Vw * Cos(rr) * Cos(2 * rao) ^ 2                   'tx12
                                        beta *= 0.2 * Cos(rr) / R / Vl / Cos(theta0)
                                    Else
                                        beta = Cos(theta0)
                                    End If
                                Else
                                    beta = 0 'X0
                                End If
                                beta = beta * t3 * halft / Cos(theta0)    ' C4
                                j = CInt(L * ((1 / (Cos(rai) * Cos(fai))) - 1) * iWaveResolution)
                                If j < iReceiveDataMax - iWavelength Then
                                    For i = 0 To iWavelength - 1
                                        data(i + j) += beta * wave(i)
                                    Next    'i ループ
                                End If
                            End If 'fai < Alpha2 And fai > -Alpha2 
                        Next fai       'fai ループ
                    End If      'rai < Alpha2 And rai > -Alpha2
                Next rai       'rai ループ
                x = 10000
            ' Rect3DI and Circle3DI skip rays past the critical angle entirely and read the source
            ' at CInt(i * Cos(beta0)), as the 2D interference models do.
            Case "Rect3DI"
                For rai = t1 To t Step dT
                    If rai < Alpha2 And rai > -Alpha2 Then
                        For fai = t5 To t4 Step dist
                            If fai < Alpha2 And fai > -Alpha2 Then
                                theta0 = Acos(Cos(Abs(rai)) * Cos(Abs(fai)))
                                alfa = theta * Sin(theta0)
                                beta0 = Asin(alfa)
                                rao = Asin(Sin(theta0) * Vt / Vw)
                                If alfa < 1 Then
                                    If Mode1 = "y" Then
                                        Den = (Vt / Vl) ^ 2 * Sin(2 * beta0) * Sin(2 * rao) + Cos(2 * rao) ^ 2 + Rw * Vw / R / Vl * Cos(beta0) / Cos(theta0)
                                        beta = 4 / Den / Den * Rw * Vw * Cos(beta0) * Cos(2 * rao) ^ 2                   'tx12
                                        beta *= 0.2 * Cos(beta0) / R / Vl / Cos(theta0)
                                    Else
                                        beta = Cos(beta0)
                                    End If
                                    beta = beta * t3 * halft / Cos(theta0)
                                    j = CInt(L * ((1 / (Cos(rai) * Cos(fai))) - 1) * iWaveResolution)
                                    If j < iReceiveDataMax - iWavelength Then
                                        For i = 0 To iWavelength - 1
                                            idx = CInt(i * Cos(beta0))
                                            If idx < iWavelength Then
                                                data(i + j) += beta * wave(idx)
                                            End If
                                        Next    'i ループ
                                    End If
                                End If  ' alfa < 1
                            End If   'fai < Alpha2 And fai > -Alpha2
                        Next fai       'fai ループ
                    End If      'rai < Alpha2 And rai > -Alpha2
                Next rai       'rai ループ
                x = 10000
            Case "Circle3DI"
                For rai = t1 To t Step dT
                    If rai < Alpha2 And rai > -Alpha2 Then
                        aTheta = Atan(Sqrt(D * D / 4 - (L * (Tan(rai) - Tan(t2))) ^ 2) / L)
                        For fai = t5 To t4 Step dist
                            If fai < Alpha2 And fai > -Alpha2 And fai < aTheta And fai > -aTheta Then
                                theta0 = Acos(Cos(Abs(rai)) * Cos(Abs(fai)))
                                alfa = theta * Sin(theta0)
                                beta0 = Asin(alfa)
                                rao = Asin(Sin(theta0) * Vt / Vw)
                                If alfa < 1 Then
                                    If Mode1 = "y" Then
                                        Den = (Vt / Vl) ^ 2 * Sin(2 * beta0) * Sin(2 * rao) + Cos(2 * rao) ^ 2 + Rw * Vw / R / Vl * Cos(beta0) / Cos(theta0)
                                        beta = 4 / Den / Den * Rw * Vw * Cos(beta0) * Cos(2 * rao) ^ 2                   'tx12
                                        beta *= 0.2 * Cos(beta0) / R / Vl / Cos(theta0)
                                    Else
                                        beta = Cos(beta0)
                                    End If
                                    beta = beta * t3 * halft / Cos(theta0)
                                    j = CInt(L * ((1 / (Cos(rai) * Cos(fai))) - 1) * iWaveResolution)
                                    If j < iReceiveDataMax - iWavelength Then
                                        For i = 0 To iWavelength - 1
                                            idx = CInt(i * Cos(beta0))
                                            If idx < iWavelength Then
                                                data(i + j) += beta * wave(idx)
                                            End If    'k < iWaveLength
                                        Next i    'i ループ
                                    End If  'J < iWaveLengthTmax - iWaveLength 
                                End If      ' alfa < 1
                            End If      'fai < Alpha2 And fai > -Alpha2 
                        Next fai       'fai ループ
                    End If      'rai < Alpha2 And rai > -Alpha2
                Next rai       'rai ループ
                x = 10000

        End Select 'CalcWaveModechar

        ' Averages each sample with the iXtalThickness - 1 samples before it. Running downward
        ' means data(i - j) for j > 0 is still unmodified when it is read. With iXtalThickness = 0
        ' the division gives infinity or NaN.
        If Mode3 = "i" Then
            'Reflect Calc
            For i = iWavelength + k To 0 Step -1
                For j = 1 To iXtalThickness - 1
                    If i - j >= 0 Then data(i) = data(i) + data(i - j)
                Next j
                data(i) = data(i) / iXtalThickness
            Next i

        End If
        ' 'd' differentiates the sum. Each sample becomes iWaveResolution / 4 times its step from
        ' the previous one (12.5 at 50), and then each is averaged with its lower neighbour. Both
        ' loops run downward, so data(i - 1) still holds its value from before the current pass
        ' when it is read.
        If Mode2 = "d" Then
            For i = iWavelength + k To 1 Step -1
                data(i) = iWaveResolution / 4 * (data(i) - data(i - 1))
            Next i
            ' Index 0 has no predecessor, so it is set to 0 before the averaging pass.
            data(0) = 0
            For i = iWavelength + k To 1 Step -1
                data(i) = (data(i) + data(i - 1)) / 2
            Next i
        End If

        '信号を正規化

        For i = 0 To iWavelength - 1 + k
            ' Normalises by the model's x over the first iWavelength + k samples; the peaks below
            ' are taken over the same range.
            data(i) = data(i) / x
        Next i

        ' Both peaks start at 0, so maxDataPos is never below 0 and maxDataNeg never above 0, and
        ' an all-zero wave gives 0 for both.
        maxDataPos = 0
        For i = 0 To iWavelength - 1 + k
            maxDataPos = Math.Max(data(i), maxDataPos)
        Next i

        maxDataNeg = 0
        For i = 0 To iWavelength - 1 + k
            maxDataNeg = Math.Min(data(i), maxDataNeg)
        Next i

        ' FULL is the larger of the two in size. Any other PeakMode leaves aMax at 0.
        If PeakMode = "NEG." Then
            aMax = maxDataNeg
        ElseIf PeakMode = "POS." Then
            aMax = maxDataPos
        ElseIf PeakMode = "FULL" Then
            aMax = Math.Max(-maxDataNeg, maxDataPos)
        End If

        ' Example: peaks of +0.3 and -0.5 give 0.3 for POS., -0.5 for NEG. and 0.5 for FULL.
        CalcReceiveWave = aMax

    End Function

    ''' <summary>
    ''' Draws ReceiveWave in the right half of the form, below GroupBox1 and a third of the
    ''' remaining height tall, centred on its zero line. Only the first iWavelength samples are
    ''' drawn. The scale is 20 / NumericUpDown1.Value, so a sample of 10 / Value reaches the top
    ''' edge and a larger Value magnifies the trace. t is the formatted peak shown in the label.
    ''' </summary>
    Public Sub DispReceiveWave(ByVal t As String)
        GraphWrite("CENTER", CSng(Me.Width / 2 - 6), GroupBox1.Top + GroupBox1.Height + 2, _
                    CSng(Me.Width / 2 - 12), CSng((Me.Height - GroupBox1.Top - GroupBox1.Height - 42) / 3), _
                    0, iWavelength, 0, 2, 0.0!, CSng(20 / NumericUpDown1.Value), "t0=L " & t, ReceiveWave)
    End Sub

    ''' <summary>
    ''' Draws SourceWave in the left half. A 1 - cos pulse that was not differentiated lies between
    ''' 0 and 2, so it gets a baseline near the bottom and a scale of 2.2; sine or differentiated
    ''' shapes go negative and are centred.
    ''' </summary>
    Public Sub DispSourceWave()
        Dim sAlignment As String
        sAlignment = "CENTER"

        If setMode() = "COS" And Not CheckBox10.Checked Then
            sAlignment = "ZERO"
        End If

        GraphWrite(sAlignment, 2, GroupBox1.Top + GroupBox1.Height + 2, _
                       CSng(Me.Width / 2 - 12), CSng((Me.Height - GroupBox1.Top - GroupBox1.Height - 42) / 3), _
                       0, iWavelength, 0, 2, 0.0!, 2.2!, "t0=0", SourceWave)
    End Sub

    ''' <summary>
    ''' Differentiates Data in place and then optionally smooths it with a trailing mean. The
    ''' difference loop runs downward so Data(jx - 1) is still the input value when read; for
    ''' example [0, 1, 3] becomes [0, 4, 8].
    ''' </summary>
    Public Sub CalcDiffFilter(ByVal Avefactor As Integer, ByVal iWaveLength As Integer, _
                          ByVal iWaveResolution As Integer, ByRef Data() As Double)
        Dim jx As Integer
        Dim jx2 As Integer
        Dim datAVE As Double


        For jx = iWaveLength - 1 To 1 Step -1
            '本来のデータに対するディジタル微分する。
            Data(jx) = 4 * (Data(jx) - Data(jx - 1))
        Next jx
        Data(0) = 0
        If Avefactor > 0 Then
            ' Each output is the mean of Avefactor samples, from jx down to jx - Avefactor + 1. The
            ' top Avefactor - 1 samples keep only the difference.
            For jx = iWaveLength - Avefactor To 0 Step -1
                datAVE = 0
                For i As Integer = 0 To Avefactor - 1
                    jx2 = jx - i
                    ' Indices below 0 are skipped but the sum is still divided by Avefactor, so
                    ' the first outputs are scaled down; with Avefactor 3, Data(1) becomes
                    ' (Data(1) + Data(0)) / 3.
                    If jx2 >= 0 Then datAVE += Data(jx2)
                Next  'Avefactor

                Data(jx) = datAVE / Avefactor
            Next jx
        End If

    End Sub

    ''' <summary>
    ''' Replaces each of the first iWaveLength samples by the mean of itself and the RCfactor - 1
    ''' samples before it. It runs downward so every read sees unfiltered input, and missing samples
    ''' before index 0 count as zero. With RCfactor 2, [0, 1, 2] becomes [0, 0.5, 1.5]; RCfactor 1
    ''' leaves Data unchanged, and with 0 every sample becomes 0 / 0, which is NaN.
    ''' </summary>
    Public Sub CalcFIRfilter(ByVal RCfactor As Integer, ByVal iWaveLength As Integer, _
                          ByVal iWaveResolution As Integer, ByRef Data() As Double)
        Dim jx As Integer
        Dim jx2 As Integer
        Dim datAVE As Double

        For jx = iWaveLength - 1 To 0 Step -1

            '本来のデータに対して、RC回路のFIR_filter
            datAVE = 0
            For i As Integer = 0 To RCfactor - 1
                jx2 = jx - i
                If jx2 >= 0 Then datAVE += Data(jx2)
            Next  'RCfactor

            Data(jx) = datAVE / RCfactor
        Next jx

    End Sub


    ''' <summary>
    ''' Plots Data as a polyline inside the box at Xstart, Ystart, Xwidth by Yheight, using a
    ''' Graphics from CreateGraphics that is disposed at the end. DataNumber points span the full
    ''' width, and Data is read up to index DataNumber, so it needs DataNumber + 1 elements. Yscale
    ''' is the value range across the box height.
    ''' </summary>
    Public Sub GraphWrite(ByVal mode As String, _
            ByVal Xstart As Single, ByVal Ystart As Single, _
            ByVal Xwidth As Single, ByVal Yheight As Single, _
            ByVal StartPoint As Integer, ByVal DataNumber As Integer, _
            ByVal Xzero As Integer, ByVal Xscale As Integer, ByVal Yzero As Single, _
            ByVal Yscale As Single, _
            ByVal Char0 As String, ByVal Data() As Double)

        Dim g As Graphics
        Dim g1 As SolidBrush
        Dim g2 As SolidBrush
        Dim p0, p00, p5 As Pen
        Dim p10, p11, p12, p20 As Pen
        Dim f1 As Font
        Dim i As Integer

        Dim xx1, xx2, y0, y1, y2 As Single

        g = CreateGraphics()

        g2 = New System.Drawing.SolidBrush(Color.Blue)
        g1 = New System.Drawing.SolidBrush(Color.White)
        p0 = New Pen(Color.FromArgb(255, 0, 0, 255), 1)
        p00 = New Pen(Color.FromArgb(255, 0, 0, 255), 2)


        p5 = New Pen(Color.FromArgb(255, 255, 0, 0), 1)
        p20 = New Pen(Color.FromArgb(255, 150, 150, 150), 2)

        p10 = New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        p11 = New Pen(Color.FromArgb(255, 0, 0, 0), 2)
        p12 = New Pen(Color.FromArgb(255, 0, 0, 0), 3)

        f1 = New Font("Times New Roman", 8, FontStyle.Regular)
        g.FillRectangle(g1, Xstart, Ystart, Xwidth, Yheight)
        g.DrawLine(Pens.SlateGray, Xstart, Ystart + Yheight, Xstart + Xwidth, Ystart + Yheight)
        g.DrawLine(Pens.SlateGray, Xstart, Ystart, Xstart + Xwidth, Ystart)
        g.DrawLine(Pens.SlateGray, Xstart, Ystart, Xstart, Ystart + Yheight)
        g.DrawLine(Pens.SlateGray, Xstart + Xwidth, Ystart, Xstart + Xwidth, Ystart + Yheight)

        ' 'ZERO' puts the baseline 5 pixels above the bottom, for data that is never negative; any
        ' other mode centres it. Yzero shifts the baseline up by its share of Yscale.
        If mode = "ZERO" Then
            y0 = Ystart + Yheight - 5 - Yheight * Yzero / Yscale
        Else
            y0 = Ystart + Yheight / 2 - Yheight * Yzero / Yscale

        End If

        g.DrawLine(Pens.SlateGray, Xstart, y0, Xstart + Xwidth, y0)

        ' The vertical axis sits Xzero pixels from the left edge.
        g.DrawLine(Pens.SlateGray, Xstart + Xzero, Ystart, Xstart + Xzero, Ystart + Yheight)

        For i = 0 To DataNumber - 1

            ' x positions of samples i and i + 1; StartPoint shifts the series right by whole
            ' sample widths.
            xx1 = Xstart + Xwidth * CSng((i + StartPoint) / DataNumber)

            xx2 = Xstart + Xwidth * CSng((i + StartPoint + 1) / DataNumber)
            y1 = CSng(y0 - Yheight * Data(i) / Yscale)
            y2 = CSng(y0 - Yheight * Data(i + 1) / Yscale)

            ' A segment is drawn only when both of its ends lie strictly inside the box, so values
            ' beyond the scale leave gaps rather than being clipped.
            If y1 > Ystart And y1 < Ystart + Yheight Then
                If y2 > Ystart And y2 < Ystart + Yheight Then
                    g.DrawLine(p11, xx1, y1, xx2, y2)
                End If
            End If
        Next i
        ' With a centred baseline the label lands 2 pixels below the top of the box; with 'ZERO'
        ' it lands near the middle.
        g.DrawString(" " & Char0, f1, Brushes.Black, Xstart, y0 - (Yheight / 2) + 2)
        g.Dispose()

    End Sub

    ''' <summary>
    ''' "COS" or "SIN", the source shape that RadioButton14 / RadioButton15 choose.
    ''' </summary>
    Public Function setMode() As String
        If RadioButton15.Checked Then Return "SIN"
        Return "COS"
    End Function

    ''' <summary>
    ''' The number in the text as Val reads it, after full-width (two-byte) characters are narrowed,
    ''' so "３０５０" gives 3050 and text with no number gives 0.
    ''' </summary>
    Public Function ValueOfTwoStrings(ByVal s As String) As Double
        Dim sNarrow As String = ""
        For Each c As Char In s
            ' Full-width characters U+FF01 to U+FF5E map onto ASCII '!' to '~' by subtracting
            ' &HFEE0; for example U+FF13 becomes '3'.
            If c >= ChrW(&HFF01) And c <= ChrW(&HFF5E) Then c = ChrW(AscW(c) - &HFEE0)
            sNarrow &= c
        Next
        ' Val reads from the start of the text and stops at the first character that cannot
        ' continue a number, so '12abc' gives 12.
        Return Val(sNarrow)
    End Function

    ''' <summary>
    ''' Builds the source wave from the inputs, runs CalcReceiveWave with the chosen model and
    ''' draws both waves.
    ''' </summary>
    Public Sub CalcOnePoints()
        Dim aMax As Double

        ' Wave length and thickness go into the fields first, because CalcReceiveWave reads
        ' iXtalThickness from the field and the display routines read iWavelength.
        iWavelength = CInt(ValueOfTwoStrings(TextBox5.Text))
        iXtalThickness = CInt(ValueOfTwoStrings(TextBox6.Text))
        ' An upper bound of iWavelength gives iWavelength + 1 elements. The last one stays 0 and
        ' is what GraphWrite reads as Data(i + 1) for the final segment. Both arrays are new and
        ' zeroed on every call.
        ReDim SourceWave(iWavelength)
        ReDim ReceiveWave(iReceiveDataMax)
        For i As Integer = 0 To iWavelength - 1
            If setMode() = "COS" Then
                ' 1 - cos gives one pulse that rises from 0 to 2 and falls back, while sine gives
                ' one full period between -1 and 1. For example, iWavelength = 4 gives 0, 1, 2, 1
                ' for 1 - cos.
                SourceWave(i) = 1 - Cos(2 * PI * i / iWavelength)
            Else
                SourceWave(i) = Sin(2 * PI * i / iWavelength)
            End If
        Next i
        ' Smoothing always runs. Differentiation runs only when CheckBox10 is set, which is also
        ' what DispSourceWave checks to choose its baseline.
        CalcFIRfilter(CInt(ValueOfTwoStrings(TextBox8.Text)), iWavelength, iWaveResolution, SourceWave)
        If CheckBox10.Checked Then CalcDiffFilter(CInt(ValueOfTwoStrings(TextBox7.Text)), iWavelength, iWaveResolution, SourceWave)

        ' TextBox1 gives the distance L and TextBox3 the offset H.
        aMax = CalcReceiveWaveAt(ValueOfTwoStrings(TextBox1.Text), ValueOfTwoStrings(TextBox3.Text), ReceiveWave)
        DispSourceWave()
        DispReceiveWave(Format(aMax, "0.0000"))
        Button1.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' CalcReceiveWave at distance L and offset H, with the model, options, peak mode and every
    ''' other input from the window.
    ''' </summary>
    Public Function CalcReceiveWaveAt(ByVal L As Double, ByVal H As Double, ByVal data() As Double) As Double
        Dim sMode As String

        ' The flag order must match CalcReceiveWave's split by position: coefficient,
        ' differentiate, average, then the model name from ComboBox1. With only CheckBox1 set and
        ' 'Rect3D' chosen, the string is 'ndnRect3D'.
        sMode = If(CheckBox11.Checked, "y", "n") & If(CheckBox1.Checked, "d", "n") & If(CheckBox2.Checked, "i", "n") & ComboBox1.Text
        ' The angle limit in TextBox4 is entered in degrees and converted to radians here;
        ' ComboBox2 supplies the peak mode.
        CalcReceiveWaveAt = CalcReceiveWave(sMode, ComboBox2.Text, iWavelength, iWaveResolution, L, ValueOfTwoStrings(TextBox2.Text), H, _
                               ValueOfTwoStrings(TextBox4.Text) / 180 * PI, ValueOfTwoStrings(TextBox17.Text), ValueOfTwoStrings(TextBox16.Text), _
                               ValueOfTwoStrings(TextBox13.Text), ValueOfTwoStrings(TextBox14.Text), ValueOfTwoStrings(TextBox15.Text), _
                               SourceWave, data)
    End Function

    ''' <summary>
    ''' "REC" writes the received wave, one "index,value" line a sample, to REC.csv in the current
    ''' folder.
    ''' </summary>
    Public Sub WaveSave(ByVal kind As String)
        ' The file name is kind plus '.csv', relative to the current directory, and StreamWriter
        ' replaces any existing file. The index range comes from the last CalcReceiveWave call.
        Using sw As New IO.StreamWriter(kind & ".csv")
            For i As Integer = 0 To iCurrentReceiveDataNumber
                sw.WriteLine(i & "," & ReceiveWave(i))
            Next i
        End Using
    End Sub

End Class
