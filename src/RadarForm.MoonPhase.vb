' Works out the moon's age from today's UTC date and shows it on the form, after first calling
' planetposition. The date becomes a day count, which becomes a fraction of a synodic month since
' a fixed reference instant. That age picks a phase name, a lit percentage and the sky period
' where the moon is highest, all written into Label2. A picture file named after the rounded age
' is drawn into moonpb, and the whole age in days is stored in the moonage field.
Option Explicit On

Partial Public Class RadarForm
    Inherits Form

    Private Sub moonphase()
        planetposition()
        Dim Phase As Double
        Dim AgeMoon As Double 'Is number inbetween 0 and 1
        Dim MoonPercentage As Double
        Dim day As Integer
        Dim MoonDays As Double
        Dim RoundedMoonAge As Double
        Dim PresentTime As DateTime = System.DateTime.UtcNow
        Dim year As Integer
        Dim day_offset As Integer
        Dim MonthNumber As Integer
        Dim AdjustedYear As Double

        '*** Uses the gregorian calendar, the Julian calendar ended Thursday, October 4, 1582 by Pope Gregory XIII.
        year = DatePart(DateInterval.Year, PresentTime) 'The current year
        MonthNumber = DatePart(DateInterval.Month, PresentTime)
        day = DatePart(DateInterval.Day, PresentTime)
        ' The offsets count days from March 1, so March is 0 and January and February come last;
        ' January is the only month not set below and keeps 306.
        day_offset = 306

        If MonthNumber = 2 Then day_offset = 337
        If MonthNumber = 3 Then day_offset = 0
        If MonthNumber = 4 Then day_offset = 31
        If MonthNumber = 5 Then day_offset = 61
        If MonthNumber = 6 Then day_offset = 92
        If MonthNumber = 7 Then day_offset = 122
        If MonthNumber = 8 Then day_offset = 153
        If MonthNumber = 9 Then day_offset = 184
        If MonthNumber = 10 Then day_offset = 214
        If MonthNumber = 11 Then day_offset = 245
        If MonthNumber = 12 Then day_offset = 275

        ' Integer division yields -1 for January (-13\12) and February (-12\12) and 0 otherwise,
        ' so those months count in the previous year and a leap day falls at that year's end.
        AdjustedYear = year + (MonthNumber - 14) \ 12
        ' The +.5 places the count at midnight; the /4, /100 and /400 terms add the Gregorian leap
        ' days.
        Dim julian As Double = (day + day_offset) + 365 * AdjustedYear + AdjustedYear \ 4 - AdjustedYear \ 100 + AdjustedYear \ 400 + 1721118.5
        Dim cycle As Double = (julian - 2454119.71377) / 29.530588853
        ' Keeps the fractional part in (0, 1]: 3.25 becomes 3.25-4+1 = 0.25, and an exact 3.0
        ' becomes 1.0.
        cycle = cycle - (Math.Ceiling(cycle)) + 1

        If cycle < 0 Then cycle = cycle + 1.0
        AgeMoon = cycle
        MoonDays = AgeMoon * 29.530588853
        RoundedMoonAge = Math.Round(MoonDays * 100) / 100
        Phase = MoonDays / 29.53058853
        moonage = CInt(MoonDays)

        ' A triangle peaking at 100 when Phase is 0.5; 0.25 and 0.75 both give 50.
        If Phase < 0.5 Then MoonPercentage = Phase * 2 * 100
        If Phase >= 0.5 Then MoonPercentage = (1 - Phase) * 2 * 100

        Dim MoonPercent, PhaseName, HighestMoon As String
        MoonPercent = Convert.ToString(Math.Round(Math.Ceiling(MoonPercentage))) & "%"
        PhaseName = "New Moon"
        ' Later tests overwrite earlier ones, so the highest threshold passed wins: an age of 14.2
        ' days gives "Full Moon".
        If RoundedMoonAge > 1 Then
            PhaseName = "Waxing Crescent"
        End If
        If RoundedMoonAge > 6 Then
            PhaseName = "First Quarter Moon"
        End If
        If RoundedMoonAge > 8 Then
            PhaseName = "Waxing Gibbous"
        End If
        If RoundedMoonAge > 13 Then
            PhaseName = "Full Moon"
        End If
        If RoundedMoonAge > 15 Then
            PhaseName = "Waning Gibbous Moon"
        End If
        If RoundedMoonAge > 20 Then
            PhaseName = "Last Quarter Moon"
        End If
        If RoundedMoonAge > 22 Then
            PhaseName = "Waning Crescent"
        End If
        If RoundedMoonAge > 27 Then
            PhaseName = "New Moon"
        End If

        HighestMoon = "Daytime Sky"
        If RoundedMoonAge > 1 Then
            HighestMoon = "Early Evening Sky"
        End If
        If RoundedMoonAge > 6 Then
            HighestMoon = "Evening Sky"
        End If
        If RoundedMoonAge > 8 Then
            HighestMoon = "Late Evening Sky"
        End If
        If RoundedMoonAge > 13 Then
            HighestMoon = "Midnight"
        End If
        If RoundedMoonAge > 15 Then
            HighestMoon = "Early Morning Sky"
        End If
        If RoundedMoonAge > 20 Then
            HighestMoon = "Morning Sky"
        End If
        If RoundedMoonAge > 22 Then
            HighestMoon = "Late Morning Sky"
        End If
        If RoundedMoonAge > 27 Then
            HighestMoon = "Daytime Sky"
        End If

        Label2.Text = "Moon Phase:      " & PhaseName & Chr(13) & "Percent of Full: " & MoonPercent & Chr(13) & _
                "Highest:         " & HighestMoon
        Label2.Show()

        'Start: Code used to display the current moon phase picture.
        Dim movephase As System.Drawing.Bitmap = New System.Drawing.Bitmap(60, 60)
        Dim polg As Graphics
        polg = Graphics.FromImage(movephase)
        Dim phasedisplay As String
        ' Age in days is at most about 29.53, so files 0.jpg to 30.jpg can be requested;
        ' Math.Round rounds halves to even, so 14.5 gives "14.jpg".
        phasedisplay = path & "images/" & Convert.ToString(Math.Round(RoundedMoonAge)) & ".jpg"
        Dim phaseimage As System.Drawing.Image = System.Drawing.Image.FromFile(phasedisplay)
        polg.DrawImage(phaseimage, 0, 0, 60, 60)
        polg.Dispose()
        ' Drawing into the new bitmap lets the loaded file be disposed, which releases the file
        ' that FromFile holds open.
        phaseimage.Dispose()
        ' Each call replaces the bitmap, so the old one is disposed to keep bitmaps from piling
        ' up.
        If moonpb.Image IsNot Nothing Then moonpb.Image.Dispose()
        moonpb.Image = movephase
        moonpb.Top = 75
        moonpb.Left = 390
        moonpb.Width = 60
        moonpb.Height = 60
        moonpb.Show()
        moonpb.BringToFront()
        'End: Code used to display the current moon phase picture.
    End Sub

End Class
