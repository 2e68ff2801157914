' Fetches an hourly point forecast once, parses it, and shows the first twelve hours as columns of
' cloud cover, a moon-weighted transparency score and a dew chance in six tab2 labels; the form
' also has small handlers for a menu item, the radar picture box and the astrocal browser.
' observing_weather downloads the page to obweather.txt only when that file is missing, then reads
' the whole file into one string. It consumes that string from the front, one field at a time, and
' stores each hour in the same slot of several parallel arrays. The display loop combines those
' arrays with the form's moonage field.
Option Explicit On
Option Strict Off

Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

#Region "declarations"

    Public Delegate Sub SetTextCallback(ByVal text As String)

    ''' <summary>
    ''' The explicit values fix each style's number, so converting a style to or from Integer gives
    ''' 0, 1 or 2.
    ''' </summary>
    Public Enum WallpaperStyle As Integer
        Tiled = 0
        Centred = 1
        Stretch = 2
    End Enum

    Public Delegate Sub DataChangedEventHandler()

#End Region

#Region "observing_weather2"
 
    'the observing weather from an alternative source
    Private Sub observing_weather()

        ' filename is a form field, so this assignment and the fallback below are visible to other
        ' members; an existing file is reused as is, and a new download happens only when it is
        ' missing.
        filename = path & "obweather.txt"

        If Not My.Computer.FileSystem.FileExists(filename) Then
            ' The query asks for the graphical forecast at homelat and homelon.
            sourcename = "http://forecast.weather.gov/MapClick.php?w0=t&w1=td&w2=wc&w3=sfcwind&w4=sky&w5=pop&w6=rh&AheadHour=0&Submit=Submit&FcstType=graphical&textField1=" & Convert.ToString(homelat) & "&textField2=" & Convert.ToString(homelon) & "&site=all&unit=0"
            ' On a failed download filename points at the blank image, but the check below tests
            ' obweather.txt itself, so parsing is skipped and the labels keep whatever they showed
            ' before.
            If Not dler.downloadfile(sourcename, filename, "Forecast", False) Then filename = path & "images/blank.gif"
        End If

        If My.Computer.FileSystem.FileExists(path & "obweather.txt") Then

            Dim i As Integer = 1
            Dim n As Integer = 1
            ' Slot i of every array describes the same forecast hour; as read below, rainp holds
            ' the dewpoint and x holds the precipitation chance.
            Dim name(50) As String
            Dim month(50) As String
            Dim loday(50) As Integer
            Dim hir(50) As Integer
            Dim cloud(50) As Integer
            Dim windspeed(50) As Integer
            Dim windir(50) As String
            Dim temp(50) As Integer
            Dim rainp(50) As Integer
            Dim humid(50) As Integer
            Dim x(50) As Integer
            Dim t As String
            Dim lowestdiff, seeing, nhir, rtemp As Integer
            Dim andiff As Double
            Dim tr, r As Integer

            ' The page is consumed from the front: each read below trims the text it used, so the
            ' order of the reads must match the order of fields on the page.
            Dim temps As String = My.Computer.FileSystem.ReadAllText(path & "obweather.txt")

            ' Each pass reads one forecast hour into slot i. Slot 0 is never used, and the loop
            ' stops after slot 48, when no marker is left or when fewer than three characters remain.
            While temps.Length > 2

                If InStr(temps, "onMouseOver=") = 0 Then Exit While
                n = 1

                While n < temps.Length
                    If Mid(temps, n, 12) = "onMouseOver=" Then

                        ' This drops everything through the marker plus 26 more characters, so the
                        ' text should then start with a weekday name. A marker is always found,
                        ' since the loop above ends when none is left.
                        temps = Microsoft.VisualBasic.Strings.Right(temps, temps.Length - n - 26)
                        Exit While
                    End If
                    n += 1
                End While

                ' The tests compare prefixes of different words, so at most one matches; if none
                ' matches, name(i) stays Nothing and the Select below drops nothing.
                If Microsoft.VisualBasic.Left(temps, 6) = "Monday" Then name(i) = "Monday"
                If Microsoft.VisualBasic.Left(temps, 7) = "Tuesday" Then name(i) = "Tuesday"
                If Microsoft.VisualBasic.Left(temps, 9) = "Wednesday" Then name(i) = "Wednesday"
                If Microsoft.VisualBasic.Left(temps, 8) = "Thursday" Then name(i) = "Thursday"
                If Microsoft.VisualBasic.Left(temps, 6) = "Friday" Then name(i) = "Friday"
                If Microsoft.VisualBasic.Left(temps, 8) = "Saturday" Then name(i) = "Saturday"
                If Microsoft.VisualBasic.Left(temps, 6) = "Sunday" Then name(i) = "Sunday"

                ' Each skip is the name length plus two, e.g. Monday 6 + 2 = 8, so the month is
                ' left at the front.
                Select Case name(i)
                    Case "Monday", "Friday", "Sunday"
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 8)
                    Case "Tuesday"
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 9)
                    Case "Thursday", "Saturday"
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 10)
                    Case "Wednesday"
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 11)
                End Select

                If Microsoft.VisualBasic.Left(temps, 7) = "January" Then month(i) = "January"
                If Microsoft.VisualBasic.Left(temps, 8) = "February" Then month(i) = "February"
                If Microsoft.VisualBasic.Left(temps, 5) = "March" Then month(i) = "March"
                If Microsoft.VisualBasic.Left(temps, 5) = "April" Then month(i) = "April"
                If Microsoft.VisualBasic.Left(temps, 3) = "May" Then month(i) = "May"
                If Microsoft.VisualBasic.Left(temps, 4) = "June" Then month(i) = "June"
                If Microsoft.VisualBasic.Left(temps, 4) = "July" Then month(i) = "July"
                If Microsoft.VisualBasic.Left(temps, 6) = "August" Then month(i) = "August"
                If Microsoft.VisualBasic.Left(temps, 9) = "September" Then month(i) = "September"
                If Microsoft.VisualBasic.Left(temps, 7) = "October" Then month(i) = "October"
                If Microsoft.VisualBasic.Left(temps, 8) = "November" Then month(i) = "November"
                If Microsoft.VisualBasic.Left(temps, 8) = "December" Then month(i) = "December"

                ' Each skip is the month length plus one, e.g. September 9 + 1 = 10, so the day
                ' number is left at the front.
                Select Case month(i)
                    Case "May"
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 4)
                    Case "June", "July"
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 5)
                    Case "March", "April"
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 6)
                    Case "August"
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 7)
                    Case "January", "October"
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 8)
                    Case "February", "November", "December"
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 9)
                    Case "September"
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 10)
                End Select

                ' The first two characters become the day; after the six-character skip a
                ' two-digit day needs one more, so the hour text ends up at the front either way.
                loday(i) = Convert.ToInt16(Microsoft.VisualBasic.Left(temps, 2))
                temps = Microsoft.VisualBasic.Right(temps, temps.Length - 6)

                If loday(i) > 9 Then temps = Microsoft.VisualBasic.Right(temps, temps.Length - 1)

                ' Midnight is stored as 24 rather than 0, so parsed hours run 1 to 24; text that
                ' matches no hour leaves hir(i) at 0. Prefix lengths differ, so 12am cannot also
                ' match 2am.
                If Microsoft.VisualBasic.Left(temps, 4) = "12am" Then hir(i) = 24
                If Microsoft.VisualBasic.Left(temps, 3) = "1am" Then hir(i) = 1
                If Microsoft.VisualBasic.Left(temps, 3) = "2am" Then hir(i) = 2
                If Microsoft.VisualBasic.Left(temps, 3) = "3am" Then hir(i) = 3
                If Microsoft.VisualBasic.Left(temps, 3) = "4am" Then hir(i) = 4
                If Microsoft.VisualBasic.Left(temps, 3) = "5am" Then hir(i) = 5
                If Microsoft.VisualBasic.Left(temps, 3) = "6am" Then hir(i) = 6
                If Microsoft.VisualBasic.Left(temps, 3) = "7am" Then hir(i) = 7
                If Microsoft.VisualBasic.Left(temps, 3) = "8am" Then hir(i) = 8
                If Microsoft.VisualBasic.Left(temps, 3) = "9am" Then hir(i) = 9
                If Microsoft.VisualBasic.Left(temps, 4) = "10am" Then hir(i) = 10
                If Microsoft.VisualBasic.Left(temps, 4) = "11am" Then hir(i) = 11
                If Microsoft.VisualBasic.Left(temps, 4) = "12pm" Then hir(i) = 12
                If Microsoft.VisualBasic.Left(temps, 3) = "1pm" Then hir(i) = 13
                If Microsoft.VisualBasic.Left(temps, 3) = "2pm" Then hir(i) = 14
                If Microsoft.VisualBasic.Left(temps, 3) = "3pm" Then hir(i) = 15
                If Microsoft.VisualBasic.Left(temps, 3) = "4pm" Then hir(i) = 16
                If Microsoft.VisualBasic.Left(temps, 3) = "5pm" Then hir(i) = 17
                If Microsoft.VisualBasic.Left(temps, 3) = "6pm" Then hir(i) = 18
                If Microsoft.VisualBasic.Left(temps, 3) = "7pm" Then hir(i) = 19
                If Microsoft.VisualBasic.Left(temps, 3) = "8pm" Then hir(i) = 20
                If Microsoft.VisualBasic.Left(temps, 3) = "9pm" Then hir(i) = 21
                If Microsoft.VisualBasic.Left(temps, 4) = "10pm" Then hir(i) = 22
                If Microsoft.VisualBasic.Left(temps, 4) = "11pm" Then hir(i) = 23

                ' Each skip is the hour text length plus 20, e.g. 3pm 3 + 20 = 23 and 11pm 4 + 20
                ' = 24, leaving the temperature at the front; hir(i) of 0 skips nothing.
                Select Case hir(i)
                    Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 13, 14, 15, 16, 17, 18, 19, 20, 21
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 23)
                    Case 10, 11, 12, 22, 23, 24
                        temps = Microsoft.VisualBasic.Right(temps, temps.Length - 24)
                End Select

                ' Scans positions 1 to 5 for an ampersand and converts the text before it; with no
                ' early exit, a later ampersand in that window would overwrite the value.
                n = 1
                Do
                    If Mid(temps, n, 1) = "&" Then
                        temp(i) = Convert.ToInt16(Microsoft.VisualBasic.Left(temps, n - 1))
                    End If
                    n += 1
                Loop Until n > 5

                ' Drops one character at a time until the label leads, then drops the label plus
                ' one character (9 + 1 = 10); the later marker searches work the same way.
                While Not Microsoft.VisualBasic.Left(temps, 9) = "Dewpoint:"
                    temps = Microsoft.VisualBasic.Right(temps, temps.Length - 1)
                End While

                temps = Microsoft.VisualBasic.Right(temps, temps.Length - 10)

                ' The number read here is the dewpoint; the transparency and dew figures below use
                ' rainp as that dewpoint.
                n = 1
                Do
                    If Mid(temps, n, 1) = "&" Then
                        rainp(i) = Convert.ToInt16(Microsoft.VisualBasic.Left(temps, n - 1))
                    End If
                    n += 1
                Loop Until n > 5

                While Not Microsoft.VisualBasic.Left(temps, 13) = "Surface Wind:"
                    temps = Microsoft.VisualBasic.Right(temps, temps.Length - 1)
                End While
                temps = Microsoft.VisualBasic.Right(temps, temps.Length - 14)

                ' The checks run from one to three letters, so a longer match overrides a shorter
                ' one: NNE first matches N, then becomes NNE.
                t = Microsoft.VisualBasic.Left(temps, 1)

                Select Case t
                    Case "N", "E", "S", "W"
                        windir(i) = t
                End Select

                t = Microsoft.VisualBasic.Left(temps, 2)

                Select Case t
                    Case "NE", "SE", "SW", "NW"
                        windir(i) = t
                End Select

                t = Microsoft.VisualBasic.Left(temps, 3)

                Select Case t
                    Case "NNE", "ENE", "ESE", "SSE", "SSW", "WSW", "WNW", "NNW"
                        windir(i) = t
                End Select

                ' If no direction matched, as for a calm wind, windir(i) is Nothing and Len gives 0.
                Dim b As Integer = Len(windir(i))

                temps = Microsoft.VisualBasic.Right(temps, temps.Length - b)

                ' Unlike the other scans, this one stops at the first mph and converts the text
                ' before it.
                n = 1
                Do
                    If Mid(temps, n, 3) = "mph" Then
                        windspeed(i) = Convert.ToInt16(Microsoft.VisualBasic.Left(temps, n - 1))
                        Exit Do
                    End If
                    n += 1
                Loop Until n > 5

                While Not Microsoft.VisualBasic.Left(temps, 10) = "Sky Cover:"
                    temps = Microsoft.VisualBasic.Right(temps, temps.Length - 1)
                End While
                temps = Microsoft.VisualBasic.Right(temps, temps.Length - 11)

                n = 1
                Do
                    If Mid(temps, n, 1) = "%" Then
                        cloud(i) = Convert.ToInt16(Microsoft.VisualBasic.Left(temps, n - 1))
                    End If
                    n += 1
                Loop Until n > 5

                While Not Microsoft.VisualBasic.Left(temps, 13) = "Precipitation"
                    temps = Microsoft.VisualBasic.Right(temps, temps.Length - 1)
                End While
                ' The skip of 25 is the 13-character marker plus 12 more characters, landing on
                ' the percentage.
                temps = Microsoft.VisualBasic.Right(temps, temps.Length - 25)

                n = 1
                Do
                    If Mid(temps, n, 1) = "%" Then
                        x(i) = Convert.ToInt16(Microsoft.VisualBasic.Left(temps, n - 1))
                    End If
                    n += 1
                Loop Until n > 5

                While Not Microsoft.VisualBasic.Left(temps, 18) = "Relative Humidity:"
                    temps = Microsoft.VisualBasic.Right(temps, temps.Length - 1)
                End While
                temps = Microsoft.VisualBasic.Right(temps, temps.Length - 19)

                n = 1
                Do
                    If Mid(temps, n, 1) = "%" Then
                        humid(i) = Convert.ToInt16(Microsoft.VisualBasic.Left(temps, n - 1))
                    End If
                    n += 1
                Loop Until n > 5

                i += 1
                If i = 49 Then Exit While
            End While

            ' Labels 3 to 6 get a caption here, and the loop below appends one padded entry per
            ' hour to each of them.
            With tab2_label1
                .Text = "Observing Forecast"
            End With

            With tab2_label2
                .Text = name(1) & " " & month(1) & " " & Convert.ToString(loday(1))
            End With

            With tab2_label3
                .Text = "Hour:        "
            End With

            With tab2_label4
                .Text = "Cloud Cover: "
            End With

            With tab2_label5
                .Text = "Transparancy:"
            End With

            With tab2_label6
                .Text = "Dew:         "
            End With

            ' moonillum is moonage as a fraction of the divisor.
            Dim moonillum = moonage / (29.53058853)

            Dim moonillum2 As Double
            Dim moonpercent = Math.Round(moonage * 100) / 100

            ' moonillum2 rises from 0 to 100 over the first half and falls back to 0 over the
            ' second: 0.25 and 0.75 both give 50.
            If moonillum < 0.5 Then
                moonillum2 = (moonillum * 2) * 100
            End If
            If moonillum >= 0.5 Then
                moonillum2 = ((1 - moonillum) * 2) * 100
            End If

            ' With moonage 20, 20 * 0.83 = 16.6 rounds to 17, plus 12 is 29, wrapped to 5; each
            ' forecast hour is compared with this hour below.
            nhir = Math.Round(moonpercent * 0.83) + 12
            If nhir > 24 Then nhir -= 24

            ' Only the first 12 parsed hours are shown, though up to 48 are read; i is reused here
            ' as the slot index.
            For i = 1 To 12
                With tab2_label3
                    ' Single-digit hours get a leading zero so each entry has the same width; an
                    ' unmatched hour shows as 00.
                    Select Case hir(i)
                        Case 0 To 9
                            .Text &= "0" & Convert.ToString(hir(i)) & "    "
                        Case 10 To 24
                            .Text &= Convert.ToString(hir(i)) & "    "
                    End Select
                End With

                With tab2_label4
                    ' Padding shrinks as digits grow, so 5%, 50% and 100% each take six
                    ' characters; a value outside 0 to 100 appends nothing and shifts later
                    ' columns.
                    Select Case cloud(i)
                        Case 0 To 9
                            .Text &= Convert.ToString(cloud(i)) & "%    "
                        Case 10 To 99
                            .Text &= Convert.ToString(cloud(i)) & "%   "
                        Case 100
                            .Text &= Convert.ToString(cloud(i)) & "%  "
                    End Select
                End With

                ' Distance on a 24-hour clock: nhir 2 against hour 23 gives 21, which becomes 3; a
                ' raw 18 stays 18 and still gets weight 0.
                lowestdiff = Math.Abs(nhir - hir(i))

                If lowestdiff > 18 Then
                    lowestdiff = Math.Abs(24 - lowestdiff)
                End If

                ' The weight falls from 1 at the same hour to 0 beyond six hours, then scales by
                ' moonillum2: distance 2 with moonillum2 50 gives 1 - 0.75 * 0.5 = 0.625, and a
                ' dark moon or distant hour keeps andiff at 1.
                andiff = 0
                If lowestdiff = 0 Then andiff = 1
                If lowestdiff = 1 Then andiff = 0.9
                If lowestdiff = 2 Then andiff = 0.75
                If lowestdiff = 3 Then andiff = 0.6
                If lowestdiff = 4 Then andiff = 0.4
                If lowestdiff = 5 Then andiff = 0.2
                If lowestdiff = 6 Then andiff = 0.1
                If lowestdiff > 6 Then andiff = 0
                andiff = 1 - (andiff * (moonillum2 / 100))

                ' Worked case with andiff 0.625, dewpoint 40, temperature 50, cloud 20: r = 0.375
                ' * 40 = 15; tr = (100 - 15 - (20 + 15 + 4)) * 0.625 = 28.75, stored as 29 because
                ' assigning to an Integer rounds.
                r = (1 - andiff) * rainp(i)

                tr = (100 - r - ((rainp(i) * 0.5) + (temp(i) * 0.3) + (cloud(i) * 0.2))) * andiff

                ' Both bounds are clamped, so every hour appends one value below. A value above
                ' 100 comes from a negative dewpoint and temperature.
                If tr < 0 Then tr = 0
                If tr > 100 Then tr = 100

                seeing = tr

                With tab2_label5
                    ' As with cloud cover, each entry is padded to six characters: 07, 45 and 100
                    ' are followed by spaces to fill that width.
                    Select Case seeing
                        Case 0 To 9
                            .Text &= "0" & Convert.ToString(tr) & "    "
                        Case 10 To 99
                            .Text &= Convert.ToString(tr) & "    "
                        Case 100
                            .Text &= Convert.ToString(tr) & "   "
                    End Select
                End With

                ' rtemp is temperature minus dewpoint plus wind speed; each unit from 6 to 15
                ' lowers the dew chance by 10: 6 gives 90%, 8 gives 70%, 15 gives 0%, above 15
                ' shows 00% and 5 or less shows 100%.
                rtemp = temp(i) + windspeed(i) - rainp(i)

                If rtemp > 15 Then tab2_label6.Text &= "00%   "
                If rtemp < 16 And rtemp > 5 Then tab2_label6.Text &= Convert.ToString((10 - (rtemp - 5)) * 10) & "%   "
                If rtemp < 6 Then tab2_label6.Text &= "100%"
            Next

            ' The labels are placed and shown only after a parse, so a missing file leaves their
            ' position and visibility as they were.
            tab2_label1.Left = 100
            tab2_label2.Left = 100
            tab2_label3.Left = 100
            tab2_label4.Left = 100
            tab2_label5.Left = 100
            tab2_label6.Left = 100

            tab2_label1.Show()
            tab2_label2.Show()
            tab2_label3.Show()
            tab2_label4.Show()
            tab2_label5.Show()
            tab2_label6.Show()
        End If
    End Sub
#End Region

#Region "web cam screens"
    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        ' The menu item only makes register visible.
        register.Visible = True
    End Sub

    ''' <summary>
    ''' The radar picture box takes input focus as soon as the pointer enters it.
    ''' </summary>
    Private Sub pb1_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles RadarPictureBox.MouseEnter
        p1_MouseEnter()
    End Sub

    Private Sub p1_MouseEnter()
        RadarPictureBox.Focus()
    End Sub

    ''' <summary>
    ''' The parameterless astrocal_DocumentCompleted runs as each navigation of the astrocal browser
    ''' begins, before the new page has loaded; e.Cancel is left unset, so navigation goes on.
    ''' </summary>
    Private Sub astrocal_Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs) Handles astrocal.Navigating
        astrocal_DocumentCompleted()
    End Sub
#End Region

End Class
