' Converts single colours between RGB and the HSV, HSL and CMYK models, and parses a hex colour
' string into a System.Drawing.Color. Every method is Shared and keeps no state, so calls can be
' made in any order. The numeric converters take RGB as 0–255 integers and return their results
' through ByRef parameters. HSV is handled twice: a Double pair that rounds on the way back, and a
' Single pair (names ending in F) that truncates and wraps channels into 0–255. The hex parser
' converts each of the six hex characters through a private digit lookup.
Imports VelnoMex.Component
Imports System.Drawing

Namespace Global.Helper
    Friend Class ColorHelper

        '' <summary>转换成HSV</summary>
        Public Shared Sub RgbToHsv(r As Integer, g As Integer, b As Integer, ByRef h As Double,
            ByRef s As Double, ByRef v As Double)

            ' Channels are scaled to 0..1. Hue comes out in degrees (0 up to 360), and saturation
            ' and value come out in 0..1.
            Dim rd As Double = CDbl(r) / 255
            Dim gd As Double = CDbl(g) / 255
            Dim bd As Double = CDbl(b) / 255

            Dim max As Double = Math.Max(rd, Math.Max(gd, bd))
            Dim min As Double = Math.Min(rd, Math.Min(gd, bd))

            h = 0.0
            ' Example (255,128,0): rd=1, gd≈0.502, bd=0, so max=1 and min=0, and this branch gives
            ' h≈30.1, s=1, v=1.
            If (max = rd AndAlso gd >= bd) Then
                ' A grey input has all channels equal, so it always lands in this branch. Here the
                ' zero span is caught before it can become a divisor.
                If max - min = 0 Then
                    h = 0
                Else
                    h = 60 * (gd - bd) / (max - min)
                End If
            ElseIf (max = rd AndAlso gd < bd) Then
                ' Adding 360 keeps the hue positive when blue exceeds green. For example,
                ' (255,0,128) gives 60*(0-0.502)/1+360 ≈ 329.9.
                h = 60 * (gd - bd) / (max - min) + 360
            ElseIf (max = gd) Then
                h = 60 * (bd - rd) / (max - min) + 120
            ElseIf (max = bd) Then
                h = 60 * (rd - gd) / (max - min) + 240
            End If

            ' Black (max 0) is given zero saturation so that nothing is divided by zero.
            s = If(max = 0, 0, 1 - CDbl(min) / CDbl(max))
            v = max

        End Sub

        Public Shared Sub HsvToRgb(h As Double, s As Double, v As Double, ByRef r As Integer,
            ByRef g As Integer, ByRef b As Integer)

            Dim rd As Double = 0
            Dim gd As Double = 0
            Dim bd As Double = 0

            ' Zero saturation is grey, so every channel simply takes the value v.
            If (s = 0) Then

                bd = v
                gd = bd
                rd = gd
            Else

                ' The integer i picks one of six 60-degree sectors and f is the position inside
                ' it. tmpV1 is the floor level, tmpV2 falls across the sector and tmpV3 rises. For
                ' h=30, s=1, v=1: i=0, f=0.5, tmpV1=0, tmpV3=0.5.
                Dim tmpH As Double = h / 60
                Dim i As Integer = CInt(Math.Floor(tmpH))
                Dim f As Double = tmpH - i
                Dim tmpV1 As Double = v * (1 - s)
                Dim tmpV2 As Double = v * (1 - s * f)
                Dim tmpV3 As Double = v * (1 - s * (1 - f))

                Select Case (i)

                    Case 0

                        rd = v
                        gd = tmpV3
                        bd = tmpV1
                        Exit Select
                    Case 1

                        rd = tmpV2
                        gd = v
                        bd = tmpV1
                        Exit Select
                    Case 2

                        rd = tmpV1
                        gd = v
                        bd = tmpV3
                        Exit Select
                    Case 3

                        rd = tmpV1
                        gd = tmpV2
                        bd = v
                        Exit Select
                    Case 4

                        rd = tmpV3
                        gd = tmpV1
                        bd = v
                        Exit Select
                    Case 5

                        rd = v
                        gd = tmpV1
                        bd = tmpV2
                        Exit Select
                End Select
            End If

            ' Convert.ToInt32 rounds to the nearest integer, with ties going to even. So 0.5*255 =
            ' 127.5 becomes 128, and the example above returns (255,128,0).
            r = Convert.ToInt32(rd * 255)
            g = Convert.ToInt32(gd * 255)
            b = Convert.ToInt32(bd * 255)

        End Sub

        Public Shared Sub RgbToHsl(r As Integer, g As Integer, b As Integer, ByRef h As Double,
            ByRef s As Double, ByRef l As Double)

            ' This does the same job as the Double HSV path but in Single precision, with
            ' lightness in place of value.
            Dim r1 As Single = CSng(r) * 1.0F / 255.0F
            Dim g1 As Single = CSng(g) * 1.0F / 255.0F
            Dim b1 As Single = CSng(b) * 1.0F / 255.0F
            Dim max As Single
            Dim min As Single = Math.Min(r1, g1)
            Dim min1 As Single = Math.Min(min, b1)
            max = Math.Max(r1, g1)
            Dim max1 As Single = Math.Max(max, b1)
            Dim h1 As Single = 0.0F
            Dim s1 As Single = 0.0F
            Dim l1 As Single = 0.0F
            ' Equal channels mean grey, so hue stays 0 and the span is never divided by.
            If max1 = min1 Then
                h1 = 0
            ElseIf max1 = r1 AndAlso g1 > b1 Then
                h1 = 60.0F * (g1 - b1) * 1 / (max1 - min1) + 0
            ElseIf max1 = r1 AndAlso g1 < b1 Then
                h1 = 60.0F * (g1 - b1) * 1 / (max1 - min1) + 360
            ElseIf max1 = g1 Then
                h1 = 60.0F * (b1 - r1) * 1 / (max1 - min1) + 120
            ElseIf max1 = b1 Then
                h1 = 60.0F * (r1 - g1) * 1 / (max1 - min1) + 240
            End If
            ' Lightness is the midpoint of max and min. The saturation divisor below depends on
            ' which half lightness falls in. For (255,0,0): l=0.5, s=1/(0.5*2)=1.
            l1 = 0.5F * (max1 + min1)
            If l1 = 0 OrElse max1 = min1 Then
                s1 = 0
            ElseIf 0 < l1 AndAlso l1 <= 0.5 Then
                s1 = (max1 - min1) / (l1 * 2)
            ElseIf l1 > 0.5 Then
                s1 = (max1 - min1) / (2 - (l1 * 2))
            End If
            h = CDbl(h1)
            s = CDbl(s1)
            l = CDbl(l1)

        End Sub

        Public Shared Sub HslToRgb(h As Double, s As Double, l As Double, ByRef r As Integer,
            ByRef g As Integer, ByRef b As Integer)

            Dim r1 As Single = 0
            Dim g1 As Single = 0
            Dim b1 As Single = 0
            Dim h1 As Single = CSng(h)
            Dim l1 As Single = CSng(s)
            Dim s1 As Single = CSng(l)
            ' When l1 is zero, all three channels take s1 directly and no hue interpolation runs.
            If l1 = 0 Then
                r1 = s1
                g1 = s1
                b1 = s1
            Else
                Dim temp1 As Single
                Dim temp2 As Single
                Dim temp3 As Single
                ' temp2 is the upper channel level and temp1 the lower one, mirrored so that temp1
                ' + temp2 = 2*s1.
                If s1 < 0.5 Then
                    temp2 = s1 * (1.0F + l1)
                Else
                    temp2 = s1 + l1 - (s1 * l1)
                End If
                temp1 = 2.0F * s1 - temp2
                ' Hue is normalised to 0..1. Each channel samples the same piecewise curve at an
                ' offset: +1/3 for red, 0 for green and -1/3 for blue. Each offset is wrapped back
                ' into [0,1] first.
                Dim hue1 As Single = h1 * 1.0F / 360.0F
                temp3 = hue1 + 0.33333334F
                If temp3 < 0 Then
                    temp3 += 1.0F
                End If
                If temp3 > 1 Then
                    temp3 -= 1.0F
                End If
                ' The curve rises linearly from temp1 to temp2 below 1/6. It holds at temp2 up to
                ' 1/2, falls back towards temp1 up to 2/3, and stays at temp1 after that.
                If 6.0F * temp3 < 1 Then
                    r1 = temp1 + (temp2 - temp1) * 6.0F * temp3
                ElseIf 2.0F * temp3 < 1 Then
                    r1 = temp2
                ElseIf 3.0F * temp3 < 2 Then
                    r1 = temp1 + (temp2 - temp1) * ((0.6666667F - temp3) * 6.0F)
                Else
                    r1 = temp1
                End If
                ' The green channel uses the unshifted hue.
                temp3 = hue1
                If temp3 < 0 Then
                    temp3 += 1.0F
                End If
                If temp3 > 1 Then
                    temp3 -= 1.0F
                End If
                If 6.0F * temp3 < 1 Then
                    g1 = temp1 + (temp2 - temp1) * 6.0F * temp3
                ElseIf 2.0F * temp3 < 1 Then
                    g1 = temp2
                ElseIf 3.0F * temp3 < 2 Then
                    g1 = temp1 + (temp2 - temp1) * ((0.6666667F - temp3) * 6.0F)
                Else
                    g1 = temp1
                End If
                ' The blue channel uses the hue shifted back by a third.
                temp3 = hue1 - 0.33333334F
                If temp3 < 0 Then
                    temp3 += 1.0F
                End If
                If temp3 > 1 Then
                    temp3 -= 1.0F
                End If
                If 6.0F * temp3 < 1 Then
                    b1 = temp1 + (temp2 - temp1) * 6.0F * temp3
                ElseIf 2.0F * temp3 < 1 Then
                    b1 = temp2
                ElseIf 3.0F * temp3 < 2 Then
                    b1 = temp1 + (temp2 - temp1) * ((0.6666667F - temp3) * 6.0F)
                Else
                    b1 = temp1
                End If
            End If
            ' Fix truncates toward zero, so 127.5 becomes 127 here, unlike the rounding done by
            ' HsvToRgb and CmykToRgb.
            r1 = r1 * 255.0F
            g1 = g1 * 255.0F
            b1 = b1 * 255.0F
            r = CInt(Fix(CDbl(r1)))
            g = CInt(Fix(CDbl(g1)))
            b = CInt(Fix(CDbl(b1)))

        End Sub

        ''' <summary>
        ''' This uses the same hue rules as the HSL converter, including the case where green equals
        ''' blue and hue is left at 0. Saturation here is the span relative to the maximum, not to
        ''' lightness.
        ''' </summary>
        Public Shared Sub RgbToHsvF(r As Integer, g As Integer, b As Integer, ByRef h As Double,
            ByRef s As Double, ByRef v As Double)

            Dim r1 As Single = r * 1.0F / 255.0F
            Dim g1 As Single = g * 1.0F / 255.0F
            Dim b1 As Single = b * 1.0F / 255.0F
            Dim max As Single
            Dim min As Single = Math.Min(r1, g1)
            Dim min1 As Single = Math.Min(min, b1)
            max = Math.Max(r1, g1)
            Dim max1 As Single = Math.Max(max, b1)

            Dim h1 As Single = 0.0F
            Dim s1 As Single = 0.0F
            Dim v1 As Single = 0.0F
            If max1 = min1 Then
                h1 = 0
            ElseIf max1 = r1 AndAlso g1 > b1 Then
                h1 = 60.0F * (g1 - b1) * 1 / (max1 - min1) + 0
            ElseIf max1 = r1 AndAlso g1 < b1 Then
                h1 = 60.0F * (g1 - b1) * 1 / (max1 - min1) + 360
            ElseIf max1 = g1 Then
                h1 = 60.0F * (b1 - r1) * 1 / (max1 - min1) + 120
            ElseIf max1 = b1 Then
                h1 = 60.0F * (r1 - g1) * 1 / (max1 - min1) + 240
            End If
            ' Black has no meaningful saturation, and this guard avoids dividing by a zero max.
            If max1 = 0 Then
                s1 = 0
            Else
                s1 = (max1 - min1) * 1 / max1
            End If
            v1 = max1

            h = CDbl(h1)
            s = CDbl(s1)
            v = CDbl(v1)

        End Sub

        Public Shared Sub HsvToRgbF(h As Double, s As Double, v As Double, ByRef r As Integer,
            ByRef g As Integer, ByRef b As Integer)

            ' Mapping 360 to 359 keeps the sector index below 6, so one of the six cases always
            ' matches a hue in 0..360.
            If (h = 360) Then h = 359

            Dim r1 As Single = 0
            Dim g1 As Single = 0
            Dim b1 As Single = 0

            ' In the grey case the output is truncated, so v=0.5 gives 127 for every channel.
            If (s = 0) Then
                r = CInt(Fix(v * 255))
                g = CInt(Fix(v * 255))
                b = CInt(Fix(v * 255))
            Else

                Dim s1 As Single = CSng(s)
                Dim v1 As Single = CSng(v)
                ' The sector and fraction come from the hue truncated to whole degrees. For
                ' example, h=30.7 gives ph=30, point=0 and f=0.5, so fractional degrees are
                ' ignored.
                Dim point As Integer = CInt(Fix(h * 1.0 / 60))
                Dim ph As Integer = CInt(Fix(h))
                Dim f As Single = ph * 1.0F / 60.0F - point
                ' a1 is the floor level, b2 falls across the sector and c rises.
                Dim a1 As Single = v1 * (1 - s1)
                Dim b2 As Single = v1 * (1 - f * s1)
                Dim c As Single = v1 * (1 - (1 - f) * s1)
                Select Case (point)

                    Case 0

                        r1 = v1
                        g1 = c
                        b1 = a1
                        Exit Select
                    Case 1

                        r1 = b2
                        g1 = v1
                        b1 = a1
                        Exit Select
                    Case 2

                        r1 = a1
                        g1 = v1
                        b1 = c
                        Exit Select
                    Case 3

                        r1 = a1
                        g1 = b2
                        b1 = v1
                        Exit Select
                    Case 4

                        r1 = c
                        g1 = a1
                        b1 = v1
                        Exit Select
                    Case 5

                        r1 = v1
                        g1 = a1
                        b1 = b2
                        Exit Select
                End Select

                r1 = r1 * 255.0F
                g1 = g1 * 255.0F
                b1 = b1 * 255.0F

                ' These loops fold any channel above 255 or below 0 back into range in steps of
                ' 255 before truncation.
                While r1 > 255.0F
                    r1 -= 255.0F
                End While

                While r1 < 0
                    r1 += 255.0F
                End While

                While g1 > 255.0F
                    g1 -= 255.0F
                End While

                While g1 < 0
                    g1 += 255.0F
                End While

                While b1 > 255.0F
                    b1 -= 255.0F
                End While

                While b1 < 0
                    b1 += 255.0F
                End While

                r = CInt(Fix(CDbl(r1)))
                g = CInt(Fix(CDbl(g1)))
                b = CInt(Fix(CDbl(b1)))
            End If
        End Sub

        ''' <summary>
        ''' k is the smallest of the three inverted channels, i.e. the shared black part. For
        ''' example, (255,0,0) gives c=0, m=1, y=1, k=0.
        ''' </summary>
        Public Shared Sub RgbToCmyk(r As Integer, g As Integer, b As Integer, ByRef c As Double,
            ByRef m As Double, ByRef y As Double, ByRef k As Double)

            c = CDbl(255 - r) / 255
            m = CDbl(255 - g) / 255
            y = CDbl(255 - b) / 255
            k = Math.Min(c, Math.Min(m, y))

            ' k=1 only for pure black. Without this branch, the 1 - k divisor below would be zero.
            If k = 1 Then '黑色

                y = 0
                m = y
                c = m
            Else
                ' The black part is removed and the remainder is rescaled to 0..1. For example,
                ' (128,128,255) gives k≈0, so c=m≈0.498 and y=0.
                c = (c - k) / (1 - k)
                m = (m - k) / (1 - k)
                y = (y - k) / (1 - k)
            End If

        End Sub

        Public Shared Sub CmykToRgb(c As Double, m As Double, y As Double, k As Double,
            ByRef r As Integer, ByRef g As Integer, ByRef b As Integer)

            ' This reverses RgbToCmyk, with rounding (ties to even) back to whole 0–255 values.
            r = Convert.ToInt32((1 - c) * (1 - k) * 255)
            g = Convert.ToInt32((1 - m) * (1 - k) * 255)
            b = Convert.ToInt32((1 - y) * (1 - k) * 255)

        End Sub

        Public Shared Function FormatColor(alpha As Integer, red As Integer, green As Integer) As String

            ' The three arguments are written bracketed and comma-separated, e.g. (255,10,20)
            ' becomes "[255,10,20]".
            Return $"[{alpha},{red},{green}]"
        End Function

        Public Shared Function HexToColor(strHex As String) As Color

            ' VB string comparison treats Nothing as equal to String.Empty, so both an empty and a
            ' Nothing input return Color.Empty.
            If strHex <> String.Empty Then

                strHex = strHex.Trim()

                ' A leading '#' is removed. Only the first six remaining characters are read, as
                ' red, green and blue pairs.
                If strHex(0) = "#"c Then strHex = strHex.Substring(1, strHex.Length - 1)

                Dim red__1 As String = strHex.Substring(0, 2)
                Dim green__2 As String = strHex.Substring(2, 2)
                Dim blue__3 As String = strHex.Substring(4, 2)

                ' Each pair becomes 16 times the high digit plus the low digit. For example, "80"
                ' gives 8*16+0 = 128, so "#FF8000" yields an opaque (255,128,0).
                red__1 = Convert.ToString(16 * HexDigitValue(red__1.Substring(0, 1)) + HexDigitValue(red__1.Substring(1, 1)))
                green__2 = Convert.ToString(16 * HexDigitValue(green__2.Substring(0, 1)) + HexDigitValue(green__2.Substring(1, 1)))
                blue__3 = Convert.ToString(16 * HexDigitValue(blue__3.Substring(0, 1)) + HexDigitValue(blue__3.Substring(1, 1)))

                Return Color.FromArgb(Convert.ToInt32(red__1), Convert.ToInt32(green__2), Convert.ToInt32(blue__3))
            Else

                Return Color.Empty
            End If
        End Function

        ''' <summary>
        ''' The uppercase letters A–F map to 10–15. Any other character goes through Integer.Parse,
        ''' which covers the digits 0–9.
        ''' </summary>
        Private Shared Function HexDigitValue(c As String) As Integer
            Select Case c
                Case "A"
                    Return 10
                Case "B"
                    Return 11
                Case "C"
                    Return 12
                Case "D"
                    Return 13
                Case "E"
                    Return 14
                Case "F"
                    Return 15
                Case Else
                    Return Integer.Parse(c)
            End Select
        End Function

    End Class
End Namespace
