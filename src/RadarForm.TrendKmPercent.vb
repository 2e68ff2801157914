Imports System.Math
Imports System.Drawing
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the coverage chart in square kilometres when TrendGraph raises KmSelected. This needs
    ''' rlcount filled for indices 1 to 23 and ColorPalette for 1 to 22.
    ''' </summary>
    Private Sub set_tg_values_km() Handles TrendGraph.KmSelected
        Dim k() As Integer
        Dim i As Integer
        Dim formattedrl() As String
        ' imgMapSize is the whole map's area in square kilometres. It scales every pixel count and
        ' is also the denominator of both percentages shown further down.
        Dim imgMapSize As Double = map_square_km()
        ' tmap is the area of one pixel, because the map is 600 by 550 = 330,000 pixels. For
        ' example, a 99,000 km² map gives 0.3 km² per pixel, so a level with 1,000 pixels reads as
        ' 300.0.
        Dim tmap As Double = imgMapSize / 330000
        ' Index use: 1 to 22 hold the levels, 23 the rain total and 24 the dry area.
        ReDim formattedrl(25)
        ' The "####0.0" format has no thousands separator and always shows one decimal. With 0.3
        ' km² pixels, 40,000 pixels show as "12000.0" and a single pixel as "0.3". These strings
        ' are later fed back into arithmetic and comparisons, so they must stay convertible to
        ' numbers.
        For i = 1 To 23
            formattedrl(i) = Format((rlcount(i) * tmap), "####0.0")
        Next
        ' Index 23 is formatted a second time, with grouping, and replaces the plain text the loop
        ' wrote. It is displayed as the rain total, not as a level label.
        formattedrl(23) = Format((rlcount(23) * tmap), "##,##0.0")
        ' The pixels of the 330,000 that matched no level make up the dry area. This value and the
        ' rain total together add back to imgMapSize, apart from rounding.
        formattedrl(24) = Format(((330000 - rlcount(23)) * tmap), "##,##0.0")

        ' Double compared with the string "0" is a numeric comparison. A level with no count
        ' leaves its label untouched, so it keeps any earlier text.
        If Not rlcount(1) = "0" Then
            TrendGraph.percoverage1.Text = formattedrl(1)
        End If

        If Not rlcount(2) = "0" Then
            TrendGraph.percoverage2.Text = formattedrl(2)
        End If

        If Not rlcount(3) = "0" Then
            TrendGraph.percoverage3.Text = formattedrl(3)
        End If

        If Not rlcount(4) = "0" Then
            TrendGraph.percoverage4.Text = formattedrl(4)
        End If

        If Not rlcount(5) = "0" Then
            TrendGraph.percoverage5.Text = formattedrl(5)
        End If

        If Not rlcount(6) = "0" Then
            TrendGraph.percoverage6.Text = formattedrl(6)
        End If

        If Not rlcount(7) = "0" Then
            TrendGraph.percoverage7.Text = formattedrl(7)
        End If

        If Not rlcount(8) = "0" Then
            TrendGraph.percoverage8.Text = formattedrl(8)
        End If

        If Not rlcount(9) = "0" Then
            TrendGraph.percoverage9.Text = formattedrl(9)
        End If

        If Not rlcount(10) = "0" Then
            TrendGraph.percoverage10.Text = formattedrl(10)
        End If

        If Not rlcount(11) = "0" Then
            TrendGraph.percoverage11.Text = formattedrl(11)
        End If

        If Not rlcount(12) = "0" Then
            TrendGraph.percoverage12.Text = formattedrl(12)
        End If

        If Not rlcount(13) = "0" Then
            TrendGraph.percoverage13.Text = formattedrl(13)
        End If

        If Not rlcount(14) = "0" Then
            TrendGraph.percoverage14.Text = formattedrl(14)
        End If

        If Not rlcount(15) = "0" Then
            TrendGraph.percoverage15.Text = formattedrl(15)
        End If

        If Not rlcount(16) = "0" Then
            TrendGraph.percoverage16.Text = formattedrl(16)
        End If

        If Not rlcount(17) = "0" Then
            TrendGraph.percoverage17.Text = formattedrl(17)
        End If

        If Not rlcount(18) = "0" Then
            TrendGraph.percoverage18.Text = formattedrl(18)
        End If

        If Not rlcount(19) = "0" Then
            TrendGraph.percoverage19.Text = formattedrl(19)
        End If

        If Not rlcount(20) = "0" Then
            TrendGraph.percoverage20.Text = formattedrl(20)
        End If

        If Not rlcount(21) = "0" Then
            TrendGraph.percoverage21.Text = formattedrl(21)
        End If

        If Not rlcount(22) = "0" Then
            ' Only levels 1 to 22 have labels in this block. The rain and dry labels are filled
            ' further down from indices 23 and 24.
            TrendGraph.percoverage22.Text = formattedrl(22)
        End If


        ' Levels 18 to 22 feed the first swatch, 14 to 17 the second, 10 to 13 the third, 6 to 9
        ' the fourth and 1 to 5 the fifth. Any non-zero level in a group sets that group's colour.
        ' Nothing resets a swatch when its whole group is zero.
        If Not rlcount(22) = "0" Then
            ' Each swatch only ever receives one fixed colour. So running these checks from level
            ' 22 down to level 1 gives the same result as any other order.
            TrendGraph.tg_top1.BackColor = Color.Purple
        End If

        If Not rlcount(21) = "0" Then
            TrendGraph.tg_top1.BackColor = Color.Purple
        End If

        If Not rlcount(20) = "0" Then
            TrendGraph.tg_top1.BackColor = Color.Purple
        End If

        If Not rlcount(19) = "0" Then
            TrendGraph.tg_top1.BackColor = Color.Purple
        End If

        If Not rlcount(18) = "0" Then
            TrendGraph.tg_top1.BackColor = Color.Purple
        End If

        If Not rlcount(17) = "0" Then
            TrendGraph.tg_top2.BackColor = Color.RoyalBlue
        End If

        If Not rlcount(16) = "0" Then
            TrendGraph.tg_top2.BackColor = Color.RoyalBlue
        End If

        If Not rlcount(15) = "0" Then
            TrendGraph.tg_top2.BackColor = Color.RoyalBlue
        End If

        If Not rlcount(14) = "0" Then
            TrendGraph.tg_top2.BackColor = Color.RoyalBlue
        End If

        If Not rlcount(13) = "0" Then
            TrendGraph.tg_top3.BackColor = Color.Green
        End If

        If Not rlcount(12) = "0" Then
            TrendGraph.tg_top3.BackColor = Color.Green
        End If

        If Not rlcount(11) = "0" Then
            TrendGraph.tg_top3.BackColor = Color.Green
        End If

        If Not rlcount(10) = "0" Then
            TrendGraph.tg_top3.BackColor = Color.Green
        End If

        If Not rlcount(9) = "0" Then
            TrendGraph.tg_top4.BackColor = Color.DarkOrange
        End If

        If Not rlcount(8) = "0" Then
            TrendGraph.tg_top4.BackColor = Color.DarkOrange
        End If

        If Not rlcount(7) = "0" Then
            TrendGraph.tg_top4.BackColor = Color.DarkOrange
        End If

        If Not rlcount(6) = "0" Then
            TrendGraph.tg_top4.BackColor = Color.DarkOrange
        End If

        If Not rlcount(5) = "0" Then
            TrendGraph.tg_top5.BackColor = Color.Red
        End If

        If Not rlcount(4) = "0" Then
            TrendGraph.tg_top5.BackColor = Color.Red
        End If

        If Not rlcount(3) = "0" Then
            TrendGraph.tg_top5.BackColor = Color.Red
        End If

        If Not rlcount(2) = "0" Then
            TrendGraph.tg_top5.BackColor = Color.Red
        End If

        If Not rlcount(1) = "0" Then
            TrendGraph.tg_top5.BackColor = Color.Red
        End If
        ' The full map area is shown whatever the counts are. The format groups thousands, so
        ' 99,000 shows as "99,000.0 sq. km".
        TrendGraph.tab1_totalsquaremiles.Text = Format(imgMapSize, "###,###.0") & " sq. km"
        ' This reuses the grouped text from index 23, for example "9,900.0 sq. km".
        TrendGraph.tab1_totalrain.Text = formattedrl(23) & " sq. km"
        ' The ratio is taken from the rounded, formatted text, not from the raw count. 30,000
        ' units on a 100,000 km² map give 10,000.0 km² and "10.0%". With no zero before the point
        ' in the format, 0.5% shows as ".5%".
        TrendGraph.tg_totalrainper.Text = Format(formattedrl(23) / imgMapSize, "##.0%")
        ' The dry area label uses the grouped text from index 24, which is computed from the same
        ' scan total as the rain figure.
        TrendGraph.tab1_clear.Text = formattedrl(24) & " sq. km"
        ' Dry share of the map. Using the same numbers, 200,000 dry units give "66,666.7" km² and
        ' "66.7%".
        TrendGraph.percoverage23.Text = Format(formattedrl(24) / imgMapSize, "##.0%")

        ' The captions and status are updated before any bar is sized. The graph window itself is
        ' shown only after every bar has its height and position.
        sub1.Text = "Coverage"
        sub1.Show()
        sub2.Text = "Trend"
        status.Text = "Ready"
        ' ReDim gives indices 0 to 22. The loop fills 1 to 22, one per bar, and index 0 is never
        ' read.
        ReDim k(22)
        For i = 1 To 22
            ' The factor 0.386102159 converts km² to square miles, so bars are on the same scale
            ' as the percentage view, which divides square miles by 100. Assigning to an Integer
            ' rounds the result: 5,000 km² gives 25 + 19.3 = 44.
            k(i) = 25 + (formattedrl(i) / 100 * 0.386102159)
            ' The comparison with 0 converts the text back to a number. Without this floor, 10 km²
            ' would give 25 + 0.04, which rounds to 25, the height of an empty bar; it is raised
            ' to 26 instead. A count whose text rounds to "0.0" gets no floor. For example, one
            ' pixel of 0.03 km² stays at 25.
            If k(i) < 26 And formattedrl(i) > 0 Then
                k(i) = 26
            End If
            ' The cap of 140 means 115 pixels above the base, which is 11,500 square miles.
            ' Through the conversion factor, any level from about 29,800 km² upward is held at
            ' 140.
            If k(i) > 140 Then
                k(i) = 140
            End If
        Next
        ' Color.FromArgb(Integer) takes alpha from the top byte, so each palette entry must carry
        ' its own alpha.
        TrendGraph.GraphBar1.BackColor = Color.FromArgb(ColorPalette(1))
        ' Bar n takes the colour of the same palette entry that scan_trend compared pixels against
        ' for level n. So each bar matches that level's colour on the radar image.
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


        ' Heights must be assigned before the Top lines below, because those lines read each bar's
        ' Height back. If the two blocks were swapped, bars would be positioned from their
        ' previous heights.
        TrendGraph.GraphBar1.Height = k(1)
        TrendGraph.GraphBar2.Height = k(2)
        TrendGraph.GraphBar3.Height = k(3)
        TrendGraph.GraphBar4.Height = k(4)
        TrendGraph.GraphBar5.Height = k(5)
        TrendGraph.GraphBar6.Height = k(6)
        TrendGraph.GraphBar7.Height = k(7)
        TrendGraph.GraphBar8.Height = k(8)
        TrendGraph.GraphBar9.Height = k(9)
        TrendGraph.GraphBar10.Height = k(10)
        TrendGraph.GraphBar11.Height = k(11)
        TrendGraph.GraphBar12.Height = k(12)
        TrendGraph.GraphBar13.Height = k(13)
        TrendGraph.GraphBar14.Height = k(14)
        TrendGraph.GraphBar15.Height = k(15)
        TrendGraph.GraphBar16.Height = k(16)
        TrendGraph.GraphBar17.Height = k(17)
        TrendGraph.GraphBar18.Height = k(18)
        TrendGraph.GraphBar19.Height = k(19)
        TrendGraph.GraphBar20.Height = k(20)
        TrendGraph.GraphBar21.Height = k(21)
        TrendGraph.GraphBar22.Height = k(22)

        ' The bar bottoms line up at y = 185 so the bars grow upward. A 140 px bar starts at y =
        ' 45.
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
        ' The window is shown only once all labels, colours and bars are set. The title is written
        ' after Show, so it changes on a window that is already visible.
        TrendGraph.Show()
        sub2.Show()
        sub1.Show()
        ' The km, percentage and miles views all write to this one title label, so it names
        ' whichever unit was chosen last.
        TrendGraph.tg_graph_title.Text = "Square Kilometers"

    End Sub

    ''' <summary>
    ''' Fills the chart with each level's share of the rained area when TrendGraph raises PerSelected.
    ''' The totals and bar heights use square miles.
    ''' </summary>
    Private Sub set_tg_values_per() Handles TrendGraph.PerSelected

        Dim i As Integer
        Dim k() As Integer
        Dim formattedrl() As String
        ' This view works in square miles. The bar height therefore uses the area text directly,
        ' without the km-to-miles factor.
        Dim imgMapSize As Double = map_square_miles()
        ' tmap is the area in square miles of one of the 330,000 pixels. For example, a 165,000
        ' square-mile map gives 0.5 per pixel.
        Dim tmap As Double = imgMapSize / 330000

        ' Indices 1 to 24 are used as in the km view. Index 0 and index 25 are never filled.
        ReDim formattedrl(25)
        ' k holds the 22 bar heights at indices 1 to 22. They are computed inside the loop, while
        ' formattedrl still holds areas.
        ReDim k(22)
        ' The loop handles levels 1 to 22 only. The totals at 23 and 24 are formatted after it, so
        ' they never pass through the percentage format.
        For i = 1 To 22
            formattedrl(i) = Format((rlcount(i) * tmap), "####0.0")
            ' Bar height is square miles divided by 100 on a 25 px base, the same scale the km
            ' view reaches through its conversion factor.
            k(i) = 25 + (formattedrl(i) / 100)
            ' For example, 10 square miles gives 25.1, which rounds to 25. It is raised to 26 so
            ' that any level with area stands above an empty bar.
            If k(i) < 26 And formattedrl(i) > 0 Then
                k(i) = 26
            End If
            ' With Integer assignment rounding halves to even, areas from about 11,550 square
            ' miles upward come out above 140 and are held at 140.
            If k(i) > 140 Then
                k(i) = 140
            End If
            ' The area text is replaced here with the level's share of the rain total, so the bar
            ' height above must be taken first. For example, 500 of 2,000 matched pixels gives
            ' "25.0%". When rlcount(23) is the sum of levels 1 to 22, as scan_trend leaves it, the
            ' 22 shares add up to about 100%.
            formattedrl(i) = Format((rlcount(i) / rlcount(23)), "##0.0%")
        Next
        ' The totals stay as areas in square miles, while levels 1 to 22 now hold percentages.
        formattedrl(23) = Format(((rlcount(23) * tmap)), "##,##0.0")
        formattedrl(24) = Format(((330000 - rlcount(23)) * tmap), "##,##0.0")

        ' A level with zero count keeps its old label text. After switching from the km or miles
        ' view, that text is still an area, not a percentage.
        If Not rlcount(1) = "0" Then
            TrendGraph.percoverage1.Text = formattedrl(1)
        End If

        If Not rlcount(2) = "0" Then
            TrendGraph.percoverage2.Text = formattedrl(2)
        End If

        If Not rlcount(3) = "0" Then
            TrendGraph.percoverage3.Text = formattedrl(3)
        End If

        If Not rlcount(4) = "0" Then
            TrendGraph.percoverage4.Text = formattedrl(4)
        End If

        If Not rlcount(5) = "0" Then
            TrendGraph.percoverage5.Text = formattedrl(5)
        End If

        If Not rlcount(6) = "0" Then
            TrendGraph.percoverage6.Text = formattedrl(6)
        End If

        If Not rlcount(7) = "0" Then
            TrendGraph.percoverage7.Text = formattedrl(7)
        End If

        If Not rlcount(8) = "0" Then
            TrendGraph.percoverage8.Text = formattedrl(8)
        End If

        If Not rlcount(9) = "0" Then
            TrendGraph.percoverage9.Text = formattedrl(9)
        End If

        If Not rlcount(10) = "0" Then
            TrendGraph.percoverage10.Text = formattedrl(10)
        End If

        If Not rlcount(11) = "0" Then
            TrendGraph.percoverage11.Text = formattedrl(11)
        End If

        If Not rlcount(12) = "0" Then
            TrendGraph.percoverage12.Text = formattedrl(12)
        End If

        If Not rlcount(13) = "0" Then
            TrendGraph.percoverage13.Text = formattedrl(13)
        End If

        If Not rlcount(14) = "0" Then
            TrendGraph.percoverage14.Text = formattedrl(14)
        End If

        If Not rlcount(15) = "0" Then
            TrendGraph.percoverage15.Text = formattedrl(15)
        End If

        If Not rlcount(16) = "0" Then
            TrendGraph.percoverage16.Text = formattedrl(16)
        End If

        If Not rlcount(17) = "0" Then
            TrendGraph.percoverage17.Text = formattedrl(17)
        End If

        If Not rlcount(18) = "0" Then
            TrendGraph.percoverage18.Text = formattedrl(18)
        End If

        If Not rlcount(19) = "0" Then
            TrendGraph.percoverage19.Text = formattedrl(19)
        End If

        If Not rlcount(20) = "0" Then
            TrendGraph.percoverage20.Text = formattedrl(20)
        End If

        If Not rlcount(21) = "0" Then
            TrendGraph.percoverage21.Text = formattedrl(21)
        End If

        If Not rlcount(22) = "0" Then
            TrendGraph.percoverage22.Text = formattedrl(22)
        End If

        ' The swatch colours follow the same level groups and colours as the km view. Here too, a
        ' swatch is never reset when its whole group is zero.
        If Not rlcount(22) = "0" Then
            TrendGraph.tg_top1.BackColor = Color.Purple
        End If

        If Not rlcount(21) = "0" Then
            TrendGraph.tg_top1.BackColor = Color.Purple
        End If

        If Not rlcount(20) = "0" Then
            TrendGraph.tg_top1.BackColor = Color.Purple
        End If

        If Not rlcount(19) = "0" Then
            TrendGraph.tg_top1.BackColor = Color.Purple
        End If

        If Not rlcount(18) = "0" Then
            TrendGraph.tg_top1.BackColor = Color.Purple
        End If


        If Not rlcount(17) = "0" Then
            TrendGraph.tg_top2.BackColor = Color.RoyalBlue
        End If

        If Not rlcount(16) = "0" Then
            TrendGraph.tg_top2.BackColor = Color.RoyalBlue
        End If

        If Not rlcount(15) = "0" Then
            TrendGraph.tg_top2.BackColor = Color.RoyalBlue
        End If

        If Not rlcount(14) = "0" Then
            TrendGraph.tg_top2.BackColor = Color.RoyalBlue
        End If


        If Not rlcount(13) = "0" Then
            TrendGraph.tg_top3.BackColor = Color.Green
        End If

        If Not rlcount(12) = "0" Then
            TrendGraph.tg_top3.BackColor = Color.Green
        End If

        If Not rlcount(11) = "0" Then
            TrendGraph.tg_top3.BackColor = Color.Green
        End If

        If Not rlcount(10) = "0" Then
            TrendGraph.tg_top3.BackColor = Color.Green
        End If

        If Not rlcount(9) = "0" Then
            TrendGraph.tg_top4.BackColor = Color.DarkOrange
        End If

        If Not rlcount(8) = "0" Then
            TrendGraph.tg_top4.BackColor = Color.DarkOrange
        End If

        If Not rlcount(7) = "0" Then
            TrendGraph.tg_top4.BackColor = Color.DarkOrange
        End If

        If Not rlcount(6) = "0" Then
            TrendGraph.tg_top4.BackColor = Color.DarkOrange
        End If

        If Not rlcount(5) = "0" Then
            TrendGraph.tg_top5.BackColor = Color.Red
        End If

        If Not rlcount(4) = "0" Then
            TrendGraph.tg_top5.BackColor = Color.Red
        End If

        If Not rlcount(3) = "0" Then
            TrendGraph.tg_top5.BackColor = Color.Red
        End If

        If Not rlcount(2) = "0" Then
            TrendGraph.tg_top5.BackColor = Color.Red
        End If

        If Not rlcount(1) = "0" Then
            TrendGraph.tg_top5.BackColor = Color.Red
        End If


        ' Unlike the level labels, every total here is an area in square miles.
        TrendGraph.tab1_totalsquaremiles.Text = Format(imgMapSize, "###,###.0") & " sq. miles"
        TrendGraph.tab1_totalrain.Text = formattedrl(23) & " sq. miles"
        ' Rain area and map size share the same unit, so this ratio is about rlcount(23) / 330000.
        ' It therefore matches the km view apart from rounding: 33,000 matched pixels give "10.0%"
        ' in both.
        TrendGraph.tg_totalrainper.Text = Format(formattedrl(23) / imgMapSize, "##.0%")
        TrendGraph.tab1_clear.Text = formattedrl(24) & " sq. miles"
        ' The dry share is the complement of the rain share, so the two percentages add up to
        ' about 100.0%.
        TrendGraph.percoverage23.Text = Format(formattedrl(24) / imgMapSize, "##.0%")

        ' These are the same captions and status as the km view, set before the bars are coloured
        ' and sized.
        sub1.Text = "Coverage"
        sub1.Show()
        sub2.Text = "Trend"
        status.Text = "Ready"
        ' As in the km view, bar n uses palette entry n, so bar colours follow the palette
        ' scan_trend last used.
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


        ' The heights come from k, which the loop filled from square-mile areas before the labels
        ' turned into percentages.
        TrendGraph.GraphBar1.Height = k(1)
        TrendGraph.GraphBar2.Height = k(2)
        TrendGraph.GraphBar3.Height = k(3)
        TrendGraph.GraphBar4.Height = k(4)
        TrendGraph.GraphBar5.Height = k(5)
        TrendGraph.GraphBar6.Height = k(6)
        TrendGraph.GraphBar7.Height = k(7)
        TrendGraph.GraphBar8.Height = k(8)
        TrendGraph.GraphBar9.Height = k(9)
        TrendGraph.GraphBar10.Height = k(10)
        TrendGraph.GraphBar11.Height = k(11)
        TrendGraph.GraphBar12.Height = k(12)
        TrendGraph.GraphBar13.Height = k(13)
        TrendGraph.GraphBar14.Height = k(14)
        TrendGraph.GraphBar15.Height = k(15)
        TrendGraph.GraphBar16.Height = k(16)
        TrendGraph.GraphBar17.Height = k(17)
        TrendGraph.GraphBar18.Height = k(18)
        TrendGraph.GraphBar19.Height = k(19)
        TrendGraph.GraphBar20.Height = k(20)
        TrendGraph.GraphBar21.Height = k(21)
        TrendGraph.GraphBar22.Height = k(22)

        ' The tops are computed from the heights just set, so every bar's bottom edge again lies
        ' at y = 185.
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
        ' The window is shown only after all bars are positioned. The title follows on the visible
        ' window.
        TrendGraph.Show()
        sub2.Show()
        sub1.Show()
        ' The title reads "Percentage", while the totals and the bar heights are in square miles.
        TrendGraph.tg_graph_title.Text = "Percentage"


    End Sub

    ''' <summary>
    ''' Builds a three-frame loop without changing the user's frame-count setting. It leaves the
    ''' loop stopped and the trackbar hidden.
    ''' </summary>
    Private Sub get_scan_loopfiles()
        ' temp holds the user's frame count while the trackbar is borrowed for the three-frame
        ' build.
        Dim temp As Integer
        ' The status reads "Preparing" while loopfiles runs. This method does not set it back
        ' afterwards.
        status.Text = "Preparing"

        ' The user's value is read before it is overwritten, so the setting can be put back once
        ' the frames exist.
        temp = LoopWindow.numbertoloop_tb.Value

        ' TrackBar.Value throws ArgumentOutOfRangeException outside Minimum to Maximum, so 3 must
        ' lie within the trackbar's range.
        LoopWindow.numbertoloop_tb.Value = 3

        ' loopfiles runs while numbertoloop_tb holds 3.
        loopfiles()

        ' The value is restored only after loopfiles returns. If loopfiles throws, the trackbar
        ' keeps 3.
        LoopWindow.numbertoloop_tb.Value = temp

        ' TrackBar1 is hidden only after loopfiles returns, so it stays visible while the frames
        ' are being built.
        TrackBar1.Hide()

        ' The frames are prepared but not animated; looptimer has to be enabled elsewhere to play
        ' them.
        looptimer.Enabled = False
    End Sub


End Class
