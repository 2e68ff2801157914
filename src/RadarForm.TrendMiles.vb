' Counts, for each of the three scans held in radar_array, the pixels that match each of 22
' palette colours, and turns those counts into the square-mile coverage and trend figures shown on
' TrendGraph. scan_trend does the counting into the shared trend table and rlcount array, then
' calls set_tg_values_miles for the per-colour bars and totals and set_tg_values_trend_miles for
' seven grouped change labels and the overall change. The display methods read the counts that
' scan_trend leaves in rlcount and trend, so it must run first; set_tg_values_miles also reruns on
' MilesSelected against whatever the last scan_trend left. Pixel counts become areas by scaling
' with map_square_miles() over the 330,000 pixels of the 600 x 550 map.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Net.Sockets
Imports System.IO.File
Imports System.IO.Compression
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Math

Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills trend(scan, colour) with pixel counts as strings, rows 1 to 3 for scans 0 to 2 and
    ''' column 23 for each scan's total of matched pixels, leaves the third scan's counts in
    ''' rlcount(1..23) and stores seven grouped change figures in rlcount(30..36) before updating
    ''' the graph.
    ''' </summary>
    Private Sub scan_trend()

        drawradar()
        Dim x As Integer
        Dim i, m, n, rn As Integer
        Dim blank As Integer
        ' The palette loaded here decides what ColorPalette(1..22) holds, so it must be set before
        ' the pixel comparison; for any other product type the palette is left as it was.
        If rtype = "N0R" = True Or rtype = "NCR" = True Then
            set_precip_color()
        End If
        If rtype = "N0S" = True Or rtype = "N0V" = True Then
            set_velocity_color()
        End If
        If rtype = "N1P" = True Or rtype = "NTP" = True Or rtype = "NET" = True Or rtype = "NVL" = True Then
            set_rainfall_color()
        End If
        ' Clears slots 1 to 35; slot 36 is not cleared here but is always overwritten by the trend
        ' loop below.
        For x = 1 To 35
            rlcount(x) = 0
        Next
        '***************************************************************************************
        For rn = 0 To 2
            ' Visits every pixel of the 600 x 550 grid for this scan; a pixel matching no palette
            ' entry is counted nowhere, so it ends up in the clear area later.
            For m = 1 To 600
                For n = 1 To 550
                    For i = 1 To 22
                        ' Only the first matching palette index is counted, so a pixel is never
                        ' counted twice even if a colour appears twice in the palette.
                        If radar_array(rn, m, n) = ColorPalette(i) Then
                            rlcount(i) += 1
                            ' blank counts matched pixels, not empty ones, and becomes the scan's
                            ' total covered area; it starts at zero as a fresh Integer and is
                            ' reset after each scan.
                            blank += 1
                            Exit For
                        Else
                        End If
                    Next
                Next
            Next
            For x = 1 To 22
                trend(rn + 1, x) = CStr(rlcount(x))
                ' Counts are reset after scans 0 and 1 only, so after the loop rlcount(1..22) hold
                ' the third scan's counts, which set_tg_values_miles displays.
                If rn = 0 Or rn = 1 Then
                    rlcount(x) = 0
                Else
                End If
            Next
            ' Column 23 holds the scan's total matched pixels, the figure later used for the
            ' overall coverage change.
            trend(rn + 1, 23) = CStr(blank)
            blank = 0
        Next
        ' The total rain figure uses the third scan's total, as the bars use the third scan's
        ' counts.
        rlcount(23) = CDbl(trend(3, 23))
        Dim tstart1, tstart2, tstart3, tstart4, tstart5 As Double
        tstart1 = 0
        tstart2 = 0
        tstart3 = 0
        tstart4 = 0
        tstart5 = 0
        ' Together with the x += 2 at the end of the body, the loop visits x = 1, 4, 7, 10, 13,
        ' 16, 19, so colours are handled in groups of three consecutive indexes.
        For x = 1 To 19
            tstart1 = Convert.ToDouble(trend(1, x)) + Convert.ToDouble(trend(1, x + 1)) + Convert.ToDouble(trend(1, x + 2))
            tstart2 = Convert.ToDouble(trend(2, x)) + Convert.ToDouble(trend(2, x + 1)) + Convert.ToDouble(trend(2, x + 2))
            tstart3 = Convert.ToDouble(trend(3, x)) + Convert.ToDouble(trend(3, x + 1)) + Convert.ToDouble(trend(3, x + 2))
            ' Average of the two scan-to-scan changes, which equals (third - first) / 2; example:
            ' group sums 100, 140, 200 give ((140 - 100) + (200 - 140)) / 2 = 50 pixels.
            tstart4 = ((tstart2 - tstart1) + (tstart3 - tstart2)) / 2
            Select Case x
                Case 1 : rlcount(30) = tstart4
                Case 4 : rlcount(31) = tstart4
                Case 7 : rlcount(32) = tstart4
                Case 10 : rlcount(33) = tstart4
                Case 13 : rlcount(34) = tstart4
                Case 16 : rlcount(35) = tstart4
                ' The last group covers indexes 19 to 21, and index 22's own averaged change is
                ' added to it, so rlcount(36) spans four colours.
                Case 19
                    tstart1 = ((Convert.ToDouble(trend(2, 22)) - Convert.ToDouble(trend(1, 22))) + (Convert.ToDouble(trend(3, 22)) - Convert.ToDouble(trend(2, 22)))) / 2
                    tstart4 += tstart1
                    rlcount(36) = tstart4
            End Select
            ' With the Next increment the index advances by 3 per pass, so the loop ends after x =
            ' 19.
            x += 2
        Next
        ' Both display calls read the rlcount values just stored, so they must come after the
        ' counting.
        set_tg_values_miles()
        set_tg_values_trend_miles()
    End Sub
    ''' <summary>
    ''' This also runs whenever TrendGraph raises MilesSelected, and then uses the counts from the most
    ''' recent scan_trend.
    ''' </summary>
    Private Sub set_tg_values_miles() Handles TrendGraph.MilesSelected
        'Find total rain square miles 
        Dim t As Double = map_square_miles()
        ' t is the area of the 600 x 550 = 330,000-pixel map, so each counted pixel is scaled to
        ' t / 330000 square miles. Example: t = 165,000 gives 0.5, so 2,000 pixels show as 1,000.0.
        Dim multiplier As Double = t / 330000
        Dim scanloc As Integer

        ' x holds the formatted square-mile strings: 1 to 22 per colour, 23 the total covered area
        ' and 24 the clear area.
        Dim x(25) As String      'values for x axis
        For scanloc = 1 To 23
            x(scanloc) = Format(rlcount(scanloc) * multiplier, "####0.0")
        Next
        ' Index 23 is written again with thousands separators because it is shown as the total.
        x(23) = Format(rlcount(23) * multiplier, "##,##0.0")
        ' The clear area is every pixel that matched no palette colour; example: with multiplier
        ' 0.5 and 33,000 matched pixels it is 297,000 x 0.5 = 148,500.0.
        x(24) = Format(((330000 - rlcount(23)) * multiplier), "##,##0.0")

        ' A label is written only when its count is non-zero, so a zero count leaves whatever text
        ' the label had before.
        If rlcount(1) <> "0" Then
            TrendGraph.percoverage1.Text = x(1)
        End If
        If rlcount(2) <> "0" Then
            TrendGraph.percoverage2.Text = x(2)
        End If
        If rlcount(3) <> "0" Then
            TrendGraph.percoverage3.Text = x(3)
        End If
        If rlcount(4) <> "0" Then
            TrendGraph.percoverage4.Text = x(4)
        End If
        If rlcount(5) <> "0" Then
            TrendGraph.percoverage5.Text = x(5)
        End If
        If rlcount(6) <> "0" Then
            TrendGraph.percoverage6.Text = x(6)
        End If
        If rlcount(7) <> "0" Then
            TrendGraph.percoverage7.Text = x(7)
        End If
        If rlcount(8) <> "0" Then
            TrendGraph.percoverage8.Text = x(8)
        End If
        If rlcount(9) <> "0" Then
            TrendGraph.percoverage9.Text = x(9)
        End If
        If rlcount(10) <> "0" Then
            TrendGraph.percoverage10.Text = x(10)
        End If
        If rlcount(11) <> "0" Then
            TrendGraph.percoverage11.Text = x(11)
        End If
        If rlcount(12) <> "0" Then
            TrendGraph.percoverage12.Text = x(12)
        End If
        If rlcount(13) <> "0" Then
            TrendGraph.percoverage13.Text = x(13)
        End If
        If rlcount(14) <> "0" Then
            TrendGraph.percoverage14.Text = x(14)
        End If
        If rlcount(15) <> "0" Then
            TrendGraph.percoverage15.Text = x(15)
        End If
        If rlcount(16) <> "0" Then
            TrendGraph.percoverage16.Text = x(16)
        End If
        If rlcount(17) <> "0" Then
            TrendGraph.percoverage17.Text = x(17)
        End If
        If rlcount(18) <> "0" Then
            TrendGraph.percoverage18.Text = x(18)
        End If
        If rlcount(19) <> "0" Then
            TrendGraph.percoverage19.Text = x(19)
        End If
        If rlcount(20) <> "0" Then
            TrendGraph.percoverage20.Text = x(20)
        End If
        If rlcount(21) <> "0" Then
            TrendGraph.percoverage21.Text = x(21)
        End If
        If rlcount(22) <> "0" Then
            TrendGraph.percoverage22.Text = x(22)
        End If
        ' The five tg_top boxes are coloured by group, 18-22 purple, 14-17 royal blue, 10-13
        ' green, 6-9 dark orange and 1-5 red; a box takes its colour if any count in its group is
        ' non-zero and is left unchanged otherwise.
        If rlcount(22) <> "0" Then
            TrendGraph.tg_top1.BackColor = Drawing.Color.Purple
        End If
        If rlcount(21) <> "0" Then
            TrendGraph.tg_top1.BackColor = Drawing.Color.Purple
        End If
        If rlcount(20) <> "0" Then
            TrendGraph.tg_top1.BackColor = Drawing.Color.Purple
        End If
        If rlcount(19) <> "0" Then
            TrendGraph.tg_top1.BackColor = Drawing.Color.Purple
        End If
        If rlcount(18) <> "0" Then
            TrendGraph.tg_top1.BackColor = Drawing.Color.Purple
        End If
        If rlcount(17) <> "0" Then
            TrendGraph.tg_top2.BackColor = Drawing.Color.RoyalBlue
        End If
        If rlcount(16) <> "0" Then
            TrendGraph.tg_top2.BackColor = Drawing.Color.RoyalBlue
        End If
        If rlcount(15) <> "0" Then
            TrendGraph.tg_top2.BackColor = Drawing.Color.RoyalBlue
        End If
        If rlcount(14) <> "0" Then
            TrendGraph.tg_top2.BackColor = Drawing.Color.RoyalBlue
        End If
        If rlcount(13) <> "0" Then
            TrendGraph.tg_top3.BackColor = Drawing.Color.Green
        End If
        If rlcount(12) <> "0" Then
            TrendGraph.tg_top3.BackColor = Drawing.Color.Green
        End If
        If rlcount(11) <> "0" Then
            TrendGraph.tg_top3.BackColor = Drawing.Color.Green
        End If
        If rlcount(10) <> "0" Then
            TrendGraph.tg_top3.BackColor = Drawing.Color.Green
        End If
        If rlcount(9) <> "0" Then
            TrendGraph.tg_top4.BackColor = Drawing.Color.DarkOrange
        End If
        If rlcount(8) <> "0" Then
            TrendGraph.tg_top4.BackColor = Drawing.Color.DarkOrange
        End If
        If rlcount(7) <> "0" Then
            TrendGraph.tg_top4.BackColor = Drawing.Color.DarkOrange
        End If
        If rlcount(6) <> "0" Then
            TrendGraph.tg_top4.BackColor = Drawing.Color.DarkOrange
        End If
        If rlcount(5) <> "0" Then
            TrendGraph.tg_top5.BackColor = Drawing.Color.Red
        End If
        If rlcount(4) <> "0" Then
            TrendGraph.tg_top5.BackColor = Drawing.Color.Red
        End If
        If rlcount(3) <> "0" Then
            TrendGraph.tg_top5.BackColor = Drawing.Color.Red
        End If
        If rlcount(2) <> "0" Then
            TrendGraph.tg_top5.BackColor = Drawing.Color.Red
        End If
        If rlcount(1) <> "0" Then
            TrendGraph.tg_top5.BackColor = Drawing.Color.Red
        End If
        ' The whole map area t is shown here, while total rain and clear are the covered and
        ' uncovered shares, which together come back to t apart from rounding.
        TrendGraph.tab1_totalsquaremiles.Text = Format(t, "###,###.0") & " sq. miles"
        TrendGraph.tab1_totalrain.Text = x(23) & " sq. miles"

        ' The "%" format multiplies by 100; example: t = 165,000 and a total of 16,500.0 give 0.1,
        ' shown as 10.0%.
        TrendGraph.tg_totalrainper.Text = Format(CDbl(x(23)) / t, "##.0%")
        TrendGraph.tab1_clear.Text = x(24) & " sq. miles"
        TrendGraph.percoverage23.Text = Format(CDbl(x(24)) / t, "##.0%")

        sub1.Text = "Coverage"
        sub1.Show()
        sub2.Text = "Trend"
        status.Text = "Ready"
        'determine height and percent values
        Dim pval(22) As Integer
        For scanloc = 1 To 22

            ' Bar height in pixels is 25 plus one pixel per 100 square miles; example: 1,000.0
            ' square miles gives 35.
            pval(scanloc) = CInt(25 + (CDbl(x(scanloc)) / 100))
            ' Any non-zero area gets at least 26 so it stands above an empty bar; example: 30
            ' square miles gives 25.3, which rounds to 25 and is raised to 26.
            If pval(scanloc) < 26 And CDbl(x(scanloc)) > 0 Then
                pval(scanloc) = 26
            End If
            ' The 140-pixel cap is reached from about 11,500 square miles upward.
            If pval(scanloc) > 140 Then pval(scanloc) = 140
        Next
        ' ColorPalette entries are used as ARGB integers, so each bar shows the same colour as the
        ' pixels it counts.
        TrendGraph.GraphBar1.BackColor = Color.FromArgb(ColorPalette(1))
        TrendGraph.GraphBar2.BackColor = Color.FromArgb(ColorPalette(2))
        TrendGraph.GraphBar3.BackColor = Color.FromArgb(ColorPalette(3))
        TrendGraph.GraphBar4.BackColor = Color.FromArgb(ColorPalette(4))
        TrendGraph.GraphBar5.BackColor = Color.FromArgb(ColorPalette(5))
        TrendGraph.GraphBar6.BackColor = Color.FromArgb(ColorPalette(6))
        TrendGraph.GraphBar7.BackColor = Color.FromArgb(ColorPalette(7))
        TrendGraph.GraphBar8.BackColor = Color.FromArgb(ColorPalette(8))
        TrendGraph.GraphBar9.BackColor = Color.FromArgb(ColorPalette(9))
        TrendGraph.GraphBar10.BackColor = Color.FromArgb(ColorPalette(10))
        TrendGraph.GraphBar11.BackColor = Color.FromArgb(ColorPalette(11))
        TrendGraph.GraphBar12.BackColor = Color.FromArgb(ColorPalette(12))
        TrendGraph.GraphBar13.BackColor = Color.FromArgb(ColorPalette(13))
        TrendGraph.GraphBar14.BackColor = Color.FromArgb(ColorPalette(14))
        TrendGraph.GraphBar15.BackColor = Color.FromArgb(ColorPalette(15))
        TrendGraph.GraphBar16.BackColor = Color.FromArgb(ColorPalette(16))
        TrendGraph.GraphBar17.BackColor = Color.FromArgb(ColorPalette(17))
        TrendGraph.GraphBar18.BackColor = Color.FromArgb(ColorPalette(18))
        TrendGraph.GraphBar19.BackColor = Color.FromArgb(ColorPalette(19))
        TrendGraph.GraphBar20.BackColor = Color.FromArgb(ColorPalette(20))
        TrendGraph.GraphBar21.BackColor = Color.FromArgb(ColorPalette(21))
        TrendGraph.GraphBar22.BackColor = Color.FromArgb(ColorPalette(22))
        TrendGraph.GraphBar1.Height = pval(1)
        TrendGraph.GraphBar2.Height = pval(2)
        TrendGraph.GraphBar3.Height = pval(3)
        TrendGraph.GraphBar4.Height = pval(4)
        TrendGraph.GraphBar5.Height = pval(5)
        TrendGraph.GraphBar6.Height = pval(6)
        TrendGraph.GraphBar7.Height = pval(7)
        TrendGraph.GraphBar8.Height = pval(8)
        TrendGraph.GraphBar9.Height = pval(9)
        TrendGraph.GraphBar10.Height = pval(10)
        TrendGraph.GraphBar11.Height = pval(11)
        TrendGraph.GraphBar12.Height = pval(12)
        TrendGraph.GraphBar13.Height = pval(13)
        TrendGraph.GraphBar14.Height = pval(14)
        TrendGraph.GraphBar15.Height = pval(15)
        TrendGraph.GraphBar16.Height = pval(16)
        TrendGraph.GraphBar17.Height = pval(17)
        TrendGraph.GraphBar18.Height = pval(18)
        TrendGraph.GraphBar19.Height = pval(19)
        TrendGraph.GraphBar20.Height = pval(20)
        TrendGraph.GraphBar21.Height = pval(21)
        TrendGraph.GraphBar22.Height = pval(22)

        ' Top is set from the new height so every bar's bottom edge sits at y = 185 and bars grow
        ' upward.
        TrendGraph.GraphBar1.Top = 185 - TrendGraph.GraphBar1.Height
        TrendGraph.GraphBar2.Top = 185 - TrendGraph.GraphBar2.Height
        TrendGraph.GraphBar3.Top = 185 - TrendGraph.GraphBar3.Height
        TrendGraph.GraphBar4.Top = 185 - TrendGraph.GraphBar4.Height
        TrendGraph.GraphBar5.Top = 185 - TrendGraph.GraphBar5.Height
        TrendGraph.GraphBar6.Top = 185 - TrendGraph.GraphBar6.Height
        TrendGraph.GraphBar7.Top = 185 - TrendGraph.GraphBar7.Height
        TrendGraph.GraphBar8.Top = 185 - TrendGraph.GraphBar8.Height
        TrendGraph.GraphBar9.Top = 185 - TrendGraph.GraphBar9.Height
        TrendGraph.GraphBar10.Top = 185 - TrendGraph.GraphBar10.Height
        TrendGraph.GraphBar11.Top = 185 - TrendGraph.GraphBar11.Height
        TrendGraph.GraphBar12.Top = 185 - TrendGraph.GraphBar12.Height
        TrendGraph.GraphBar13.Top = 185 - TrendGraph.GraphBar13.Height
        TrendGraph.GraphBar14.Top = 185 - TrendGraph.GraphBar14.Height
        TrendGraph.GraphBar15.Top = 185 - TrendGraph.GraphBar15.Height
        TrendGraph.GraphBar16.Top = 185 - TrendGraph.GraphBar16.Height
        TrendGraph.GraphBar17.Top = 185 - TrendGraph.GraphBar17.Height
        TrendGraph.GraphBar18.Top = 185 - TrendGraph.GraphBar18.Height
        TrendGraph.GraphBar19.Top = 185 - TrendGraph.GraphBar19.Height
        TrendGraph.GraphBar20.Top = 185 - TrendGraph.GraphBar20.Height
        TrendGraph.GraphBar21.Top = 185 - TrendGraph.GraphBar21.Height
        TrendGraph.GraphBar22.Top = 185 - TrendGraph.GraphBar22.Height

        TrendGraph.Show()
        sub2.Show()
        sub1.Show()
        TrendGraph.tg_graph_title.Text = "Square Miles"

    End Sub
    ''' <summary>
    ''' Shows the seven grouped change figures from rlcount(30..36) and the overall change in
    ''' covered area, each scaled to square miles with the same multiplier as set_tg_values_miles.
    ''' </summary>
    Private Sub set_tg_values_trend_miles()
        'Find total rain square miles 
        Dim t As Double = map_square_miles()
        Dim multiplier As Double = t / 330000
        Dim x(7), tstart As Double        'values for x axis
        Dim place As Integer
        tstart = 0

        ' place 30 to 36 maps onto x(1) to x(7), so tg_bottom1 shows the group of colours 1-3 and
        ' tg_bottom7 the group 19-22.
        For place = 30 To 36
            x(place - 29) = rlcount(place) * multiplier
        Next
        ' A zero change leaves the label neither shown nor rewritten; growth is shown orange-red
        ' with an explicit plus sign, shrinkage lawn green with the minus sign the format
        ' supplies. Example: rlcount(30) = 50 at multiplier 0.5 shows a gain of 25.
        If rlcount(30) <> 0.0 Then
            TrendGraph.tg_bottom1.Show()
            If rlcount(30) > 0 Then
                TrendGraph.tg_bottom1.ForeColor = Drawing.Color.OrangeRed
                TrendGraph.tg_bottom1.Text = Format(x(1), "+##,###.#")
            End If
            If rlcount(30) < 0 Then
                TrendGraph.tg_bottom1.ForeColor = Drawing.Color.LawnGreen
                TrendGraph.tg_bottom1.Text = Format(x(1), "##,###.#")
            End If
        End If
        If rlcount(31) <> 0.0 Then
            TrendGraph.tg_bottom2.Show()
            If rlcount(31) > 0 Then
                TrendGraph.tg_bottom2.ForeColor = Drawing.Color.OrangeRed
                TrendGraph.tg_bottom2.Text = Format(x(2), "+##,###.#")
            End If
            If rlcount(31) < 0 Then
                TrendGraph.tg_bottom2.ForeColor = Drawing.Color.LawnGreen
                TrendGraph.tg_bottom2.Text = Format(x(2), "##,###.#")
            End If
        End If
        If rlcount(32) <> 0.0 Then
            TrendGraph.tg_bottom3.Show()
            If rlcount(32) > 0 Then
                TrendGraph.tg_bottom3.ForeColor = Drawing.Color.OrangeRed
                TrendGraph.tg_bottom3.Text = Format(x(3), "+##,###.#")
            End If
            If rlcount(32) < 0 Then
                TrendGraph.tg_bottom3.ForeColor = Drawing.Color.LawnGreen
                TrendGraph.tg_bottom3.Text = Format(x(3), "##,###.#")
            End If
        End If
        If rlcount(33) <> 0.0 Then
            TrendGraph.tg_bottom4.Show()
            If rlcount(33) > 0 Then
                TrendGraph.tg_bottom4.ForeColor = Drawing.Color.OrangeRed
                TrendGraph.tg_bottom4.Text = Format(x(4), "+##,###.#")
            End If
            If rlcount(33) < 0 Then
                TrendGraph.tg_bottom4.ForeColor = Drawing.Color.LawnGreen
                TrendGraph.tg_bottom4.Text = Format(x(4), "##,###.#")
            End If
        End If
        If rlcount(34) <> 0.0 Then
            TrendGraph.tg_bottom5.Show()
            If rlcount(34) > 0 Then
                TrendGraph.tg_bottom5.ForeColor = Drawing.Color.OrangeRed
                TrendGraph.tg_bottom5.Text = Format(x(5), "+##,###.#")
            End If
            If rlcount(34) < 0 Then
                TrendGraph.tg_bottom5.ForeColor = Drawing.Color.LawnGreen
                TrendGraph.tg_bottom5.Text = Format(x(5), "##,###.#")
            End If
        End If
        If rlcount(35) <> 0.0 Then
            TrendGraph.tg_bottom6.Show()
            If rlcount(35) > 0 Then
                TrendGraph.tg_bottom6.ForeColor = Drawing.Color.OrangeRed
                TrendGraph.tg_bottom6.Text = Format(x(6), "+##,###.#")
            End If
            If rlcount(35) < 0 Then
                TrendGraph.tg_bottom6.ForeColor = Drawing.Color.LawnGreen
                TrendGraph.tg_bottom6.Text = Format(x(6), "##,###.#")
            End If
        End If
        If rlcount(36) <> 0.0 Then
            TrendGraph.tg_bottom7.Show()
            If rlcount(36) > 0 Then
                TrendGraph.tg_bottom7.ForeColor = Drawing.Color.OrangeRed
                TrendGraph.tg_bottom7.Text = Format(x(7), "+##,###.#")
            End If
            If rlcount(36) < 0 Then
                TrendGraph.tg_bottom7.ForeColor = Drawing.Color.LawnGreen
                TrendGraph.tg_bottom7.Text = Format(x(7), "##,###.#")
            End If
        End If

        TrendGraph.tab1_coveragelabel.Show()
        ' Same averaged change as in scan_trend, applied to each scan's total matched pixels;
        ' example: totals 30,000, 31,000 and 33,000 give (1,000 + 2,000) / 2 = 1,500 pixels, 750
        ' square miles at multiplier 0.5.
        tstart = ((Convert.ToDouble(trend(2, 23)) - Convert.ToDouble(trend(1, 23))) + (Convert.ToDouble(trend(3, 23)) - Convert.ToDouble(trend(2, 23)))) / 2
        tstart *= multiplier
        ' An exactly zero change updates neither the colour nor the text of tab1_coverage.
        If tstart > 0 Then
            TrendGraph.tab1_coverage.ForeColor = Drawing.Color.OrangeRed
            TrendGraph.tab1_coverage.Text = Format(tstart, "+##,###.#") & " sq. miles"
        End If
        If tstart < 0 Then
            TrendGraph.tab1_coverage.ForeColor = Drawing.Color.LawnGreen
            TrendGraph.tab1_coverage.Text = Format(tstart, "##,###.#") & " sq. miles"
        End If

    End Sub
End Class
