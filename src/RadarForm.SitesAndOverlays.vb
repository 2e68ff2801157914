Imports System.IO

Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    Private Sub radar_site_locations()
        marker_size = 15
        marker_ratio = 0.8
        rs_bt.Show()
        _panX = 0
        _panY = 0
        RadarIndex = 0
        ' Every site 1 to 157 is first parked at (-10, -20) so sites the active region does not
        ' place stay off the map. With marker_size 15 and marker_ratio 0.8 the marker starts at (-22, -32)
        ' and is 15 wide, so it falls wholly outside the bitmap. RadarSiteX and RadarSiteY need at
        ' least 158 elements.
        For RadarIndex = 1 To 157
            setsite(RadarIndex, -10, -20)
        Next RadarIndex
        ' Site numbers are reused between regions with different coordinates, for example 99 in
        ' regions 1 and 3. If more than one flag is set, the last block to set a site wins.
        If active_regional_radar(1) = True Then
            setsite(31, 248, 420) '"Los Angeles" 31
            setsite(68, 547, 137) '"Medford" 68
            setsite(69, 456, 223) '"Pendleton" 69
            setsite(146, 338, 205) '"Spokane" 146
            setsite(71, 412, 297) '"Boise" 71
            setsite(97, 303, 280) '"Reno" 97
            setsite(100, 251, 219) '"Winnemucca" 100
            setsite(98, 237, 295) '"Las Vegas" 98
            setsite(99, 122, 263) '"Sacramento" 99
            setsite(120, 155, 347) '"Monterey" 120
            setsite(119, 63, 365) '"Vandenberg" 119
            setsite(93, 282, 375) '"Phoenix" 93
            setsite(70, 171, 398) '"San Diego" 70
            setsite(152, 5, 445) 'Diablo to radar northern Baja
            setsite(147, 67, 490) 'Loma Verde to radar northern Baja
            setsite(148, 186, 498) 'Tijuana to radar northern Baja
        End If
        If active_regional_radar(2) = True Then
            setsite(34, 349, 492) '"Riverton" 34
            setsite(36, 399, 443) '"Cheyenne" 36
            setsite(38, 318, 372) '"Pueblo" 38
            setsite(35, 382, 349) '"Goodland" 35
            setsite(33, 345, 258) '"Hastings" 33
            setsite(37, 245, 266) '"North Platte" 37
            setsite(32, 165, 255) '"Omaha" 32
            setsite(4, 87, 250) '"Valley" 4
            setsite(66, 15, 274) '"Aberdeen" 66
            setsite(79, 30, 183) '"Bismark" 79
            setsite(78, 66, 124) '"Minot" 78
            setsite(2, 180, 187) '"Duluth" 2
            setsite(3, 193, 219) '"LaCrosse" 3
            setsite(1, 141, 141) '"Chanhassen" 1
            setsite(5, 157, 93) '"Grand Forks" 5
            setsite(40, 278, 242) '"Dodge City" 40
            setsite(41, 284, 172) '"Wichita" 41
            setsite(39, 238, 135) '"Des Moines" 39
            setsite(122, 382, 176) '"Topeka" 122
            setsite(123, 368, 119) '"Kansas City" 123
            setsite(124, 315, 84)  '"Springfield" 124
            setsite(104, 483, 114) '"IL lincoln" 104
            setsite(103, 540, 87)  '"Champaign" 103
            setsite(102, 467, 53)  '"Paducah"   102
            setsite(128, 273, 39)  '"Joplin" 128
            setsite(130, 143, 35)  '"St Joseph" 130
            setsite(60, 117, 4)    '"St Louis" 60
            setsite(129, 12, 70)   '"Sioux Falls" 129
        End If
        If active_regional_radar(3) = True Then
            setsite(99, 540, 255)  '"Sacramento" 99
            setsite(120, 570, 333) '"Monterey" 120
            setsite(70, 582, 391)  '"San Diego"  70
            setsite(147, 481, 482) 'LaMesa
            setsite(102, 535, 538) 'Yuma
            setsite(152, 419, 432) 'Diablo
            setsite(119, 486, 357) '"vandenberg" 119
            setsite(109, 418, 333) '"Nellis" 109
            setsite(72, 349, 268)  '"Dugway" 72
            setsite(73, 295, 178)  '"Boise" 73
            setsite(74, 259, 254)  '"PromontoryPt" 71
            setsite(53, 256, 314)  '"Cedar City" 53
            setsite(52, 237, 379)  '"Yuma" 52
            setsite(108, 327, 394)  '"Prescott 108
            setsite(61, 352, 450)  '"Ft. Huachuca" 61
            setsite(128, 354, 521) '"Houston League City 128
            setsite(130, 213, 523) '"Brownsville" 130
            setsite(60, 192, 497)  '"Corpus Christi" 60
            setsite(63, 135, 488)  '"San Antonio" 63
            setsite(51, 170, 441)  '"El Paso" 51
            setsite(62, 254, 441)  '"Midland/Odessa" 62
            setsite(50, 163, 301)  '"Amarillo" 50
            setsite(49, 112, 362)  '"Lubbock" 49
            setsite(82, 57, 421)   '"Albany"  82
            setsite(55, 56, 306)   '"Cheyenne" 55
            setsite(155, 139, 249) '"Loma Verde" 155
            setsite(153, 163, 192) '"Brushy" 153
            setsite(154, 34, 219)  '"Tijuana" 154
        End If
        If active_regional_radar(4) = True Then
            setsite(40, 575, 309)  '"Dodge City" 40
            setsite(41, 572, 245)  '"Wichita" 41 
            setsite(39, 518, 217)  '"Des Moines" 39
            setsite(128, 560, 101)  '"Joplin" 128
            setsite(61, 554, 37)  '"Ft. Huachuca" 61
            setsite(32, 448, 327)  '"Omaha" 32
            setsite(4, 368, 324)  '"Valley" 4"
            setsite(66, 304, 332)  '"Aberdeen" 66
            setsite(65, 173, 339)  '"Billings" 65
            setsite(64, 177, 298)  '"Cooperstown" 64
            setsite(67, 151, 246)  '"Missoula" 67
            setsite(3, 482, 288)  '"LaCrosse" 3
            setsite(2, 467, 253)  '"Duluth" 2
            setsite(1, 427, 205)  '"Chanhassen" 1
            setsite(5, 453, 154)  '"Grand Forks" 5
            setsite(130, 427, 105)  '"Saint Joseph" 130
            setsite(79, 292, 259)  '"Bismark" 79
            setsite(78, 364, 192)  '"Minot" 78
            setsite(129, 298, 142)  '"Sioux Falls" 129
            setsite(63, 353, 66)  '"San Antonio" 63
            setsite(60, 403, 78)  '"Corpus Christi" 60
            setsite(51, 385, 18)  '"El Paso" 51
            setsite(62, 469, 24)  '"Midland/Odessa" 62
            setsite(82, 271, 4)  '"Albany"  82
            setsite(16, 210, 161)  ' "Havre"
            setsite(17, 125, 131)  ''"Great Falls" 17
            setsite(139, 94, 372)  ''"Seattle" 139
            setsite(134, 14, 319)  ''"Portland OR" 134
            setsite(136, 12, 246)  ''"Pendleton" 136
            setsite(113, 75, 104)  ''"Salt Lake City" 113 
            setsite(37, 526, 331)  ''"North Platte" 37 
            setsite(81, 160, 59)  ''"Cheyenne" 81 
            setsite(112, 5, 132)  ''"Boise" 112
            setsite(59, 7, 47)  ''"Tucson" 59
        End If
        If active_regional_radar(5) = True Then
            setsite(76, 494, 133)  '"New Orleans" 76
            setsite(77, 445, 206)  '"Lake Charles" 77
            setsite(154, 535, 244)  '"Tijuana"
            setsite(55, 553, 330)  ''"Cheyenne" 55
            setsite(82, 559, 449)  ''"Albany"  82
            setsite(81, 437, 506)  ''"Houston" 81
            setsite(80, 44, 443)  ''"Brownsville" 80
            setsite(54, 438, 331)  ''"Dallas/Fort Worth" 54 
            setsite(106, 286, 96)  ''"JacksonMS" 106 
            setsite(105, 155, 124)  ''"AntonioTX" 105
            setsite(107, 147, 63)  ''"HuntsvilleAL" 107 
            setsite(125, 236, 179)  ''"ShreveportLA" 125 
            setsite(126, 72, 235)  ''"TulsaOK"  126
            setsite(89, 323, 348)  ''"Oklahoma City"  89 
            setsite(87, 241, 384)  ''"Fort Smith" 87 
            setsite(88, 156, 317)  ''"Amarillo  88 
            setsite(58, 332, 436) ' "FortWorth"
            setsite(59, 291, 488) 'Houston/Galveston
            setsite(56, 185, 483) 'CorpusChristi
            setsite(57, 118, 421) 'San Antonio
            setsite(114, 259, 524) 'Mobile Alabama
            setsite(28, 16, 404) 'Yuma Arizona
            setsite(127, 316, 256)  '"Wichita" 127
        End If
        If active_regional_radar(6) = True Then
            setsite(81, 554, 59)  ''"Albany"  82 
            setsite(17, 527, 134)  ''"Great Falls" 17   
            setsite(67, 543, 251)  ''"Missoula" 67 
            setsite(64, 581, 301)  ''"Cooperstown" 64 
            setsite(59, 409, 47)  ''"Tucson" 59 
            setsite(56, 301, 41)  ''"San Antonio" 56   
            setsite(30, 118, 22)  ''"San Diego" 30 
            setsite(113, 468, 105)  ''"Salt Lake City" 113 
            setsite(112, 401, 135)  ''"Boise" 112  
            setsite(111, 338, 175)  ''"Pendleton" 111 
            setsite(114, 374, 80)  ''"Fairbanks""  114 
            setsite(95, 154, 164)  ''"Nashville" 95 
            setsite(94, 34, 147)  ''"Greenville" 94 
            setsite(96, 66, 235)  ''"Little Rock" 96 
            setsite(138, 41, 276)  ''"Davenport" 138 
            setsite(133, 400, 505)  '"CorpusChristi" 133
            setsite(135, 395, 433)  '"FortWorth" 135
            setsite(139, 496, 367)  ''"Champaign" 139 
            setsite(134, 422, 306)  ''"SaintLouis" 134 
            setsite(132, 378, 366)  ''"Springfield" 132 
            setsite(140, 288, 376)  ''"Topeka" 140 
            setsite(143, 282, 297)  ''"KansasCity" 143
            setsite(136, 411, 248)  ''"Northeast Missouri" 136 
            setsite(142, 212, 275)  ''"RiverfallsNE" 142 
            setsite(137, 334, 254)  ''"RiverfallsSW" 137 
            setsite(141, 229, 201)  ''"Sioux Falls" 141 
            setsite(131, 227, 143)  ''"Grand Forks" 131 
            setsite(65, 575, 343)  ''"Lake Charles" 65
        End If
        If active_regional_radar(7) = True Then
            setsite(126, 542, 225)  ''"TulsaOK"  126 
            setsite(57, 577, 411)  ''"Brownsville" 57 
            setsite(84, 381, 74)  ''"Memphis" 84 
            setsite(83, 308, 163)  ''"Little Rock" 83 
            setsite(85, 190, 95)  ''"Shreveport""  85 
            setsite(86, 83, 119)  ''"Jackson" 86 
            setsite(48, 153, 261)  ''"Midland" 48 
            setsite(145, 150, 340)  ''"Waco" 145 
            setsite(144, 142, 455)  ''"Corpus Christi" 144 
            setsite(157, 306, 270)  ''"Topeka" 16 "VictoriaTX" 157
            setsite(156, 452, 351)  ''"Houston" 148 "ShermanTX" 156
            setsite(28, 472, 405)  ''"Brownsville" 28 
            setsite(30, 477, 466)  ''"Corpus Christi" 30 
        End If
        If active_regional_radar(8) = True Then
            setsite(95, 570, 200)  ''"Nashville" 95 
            setsite(128, 461, 315)  ''"Joplin" 128 
            setsite(96, 446, 257)  ''"Little Rock" 96 
            setsite(94, 451, 184)  ''"Greenville" 94 
            setsite(30, 557, 51)  ''"Los Angeles" 30 
            setsite(29, 384, 18)  ''"Las Vegas" 29 
            setsite(144, 214, 66)  ''"Midland" 144 
            setsite(91, 120, 159)  ''"Santa Teresa" 91 
            setsite(12, 269, 203)  ''"Miami"
            setsite(13, 242, 253)  ''"Tampa"
            setsite(14, 291, 310)  ''"Jacksonville"
            setsite(24, 34, 275)  ''"Tucson"
            setsite(26, 22, 226)  ''"Yuma"
        End If
        If active_regional_radar(9) = True Then
            setsite(86, 544, 107)  ''"Jackson" 86
            setsite(47, 457, 241)  ''"so la" 47 
            setsite(151, 399, 78)  ''"Clarksville" 151 
            setsite(150, 210, 59)  ''"Austin" 140 
            setsite(116, 355, 154)  ''"St Louis" 116 
            setsite(117, 196, 164)  ''"Chicago" 117 
            setsite(115, 205, 301)  ''"Omaha" 115 
            setsite(90, 432, 357)  ''"Wichita" 90 
            setsite(92, 334, 392)  ''"Tulsa" 92 
            setsite(91, 504, 544)  ''"Brownsville" 91 
            setsite(20, 136, 366)  ''"Detroit"
            setsite(18, 242, 405)  '"Brownsville"
            setsite(23, 247, 438)  '"Corpus Christi"
            setsite(25, 221, 495)  '"Houston"
            setsite(21, 319, 530)  '"Lake Charles"
        End If
        If active_regional_radar(10) = True Then
            setsite(15, 524, 385)  ''"houston" 
            setsite(24, 423, 388)  ''"fort worth" 73 
            setsite(26, 415, 335)  ''"Oklahoma City" 74 
            setsite(22, 349, 325)  ''"Amarillo" 53 
            setsite(19, 401, 282)  ''"Wichita Falls" 52 
            setsite(27, 287, 308)  ''"Dodge City" 
            setsite(21, 322, 240)  ''"Topeka" 
            setsite(25, 232, 200)  ''"Omaha" 
            setsite(23, 246, 151)  ''"Sioux Falls" 
            setsite(18, 238, 110)  ''"minot" 
            setsite(20, 135, 80)  ''"Detroit" 
            setsite(115, 205, 11)  ''"Milwaukee" 
            setsite(90, 430, 72)  ''"St Louis" 
            setsite(92, 319, 107)  ''"kansas city" 
            setsite(91, 509, 261)  ''"little rock"
        End If
        ' Region 0 is checked last, so its smaller markers (10 px, marker_ratio 0.67) and the positions
        ' from sitearraydata override anything set above.
        If active_regional_radar(0) = True Then 'multi-site radars including north america, europe, asia    
            marker_size = 10
            marker_ratio = 0.67
            sitearraydata() 'returns screen co-ordinates for set points
        End If
    End Sub 'sets up radar site locations
    ''' <summary>
    ''' There is no bounds check here, so s must be a valid index for both site arrays.
    ''' </summary>
    Private Sub setsite(s As Integer, x As Integer, y As Integer)
        RadarSiteX(s) = x
        RadarSiteY(s) = y
    End Sub 'sets coordinates for radar data sites 
    ''' <summary>
    ''' Builds the national map from images/nat.jpg plus the downloaded radar file, and can add site
    ''' markers on top.
    ''' </summary>
    Sub drawnational(iwidth As Integer, iheight As Integer)
        Dim nimage As Bitmap, g As System.Drawing.Graphics, topBrush, inBrush As SolidBrush
        ' A download is attempted only when checkfile returns True; otherwise whatever is already
        ' at filename is used.
        If checkfile() = True Then dler.downloadfile(sourcename, filename, "National Radar", False)
        Try
            nimage = New Bitmap(iwidth, iheight)
            g = Graphics.FromImage(nimage)
            Dim background As Drawing.Image = Drawing.Image.FromFile(path + "images/nat.jpg")
            g.DrawImage(background, 0, 0)
            background.Dispose()
            RadarPictureBox.Width = iwidth
            RadarPictureBox.Height = iheight
            ' In loop mode the downloaded file is shown as it is, not drawn over the background.
            ' Markers are switched off first, so the block below is skipped and nothing is drawn
            ' into the bitmap that is not on screen.
            If loop_cb.Checked = True Then
                RadarPictureBox.Image = Drawing.Image.FromStream(New MemoryStream(My.Computer.FileSystem.ReadAllBytes(filename)))
                rs_bt.Checked = False
            Else
                ' If no radar file exists yet, the picture box keeps whatever image it already
                ' had.
                If My.Computer.FileSystem.FileExists(filename) Then
                    Dim radarpic As Drawing.Image = Drawing.Image.FromFile(filename)
                    g.DrawImage(radarpic, 0, 0)
                    radarpic.Dispose()
                    RadarPictureBox.Image = nimage
                End If
            End If
            If rs_bt.Checked = True Then
                topBrush = New SolidBrush(Color.Red)
                inBrush = New SolidBrush(Color.DarkGray)
                For RadarIndex = 1 To 157
                    ' The grey disc is marker_size wide, offset marker_size*marker_ratio up and left of the
                    ' site. The red disc is marker_size*marker_ratio wide, one pixel further in. With 15
                    ' and 0.8: grey starts at (x-12, y-12) with size 15, and red starts at (x-11,
                    ' y-11) with size 12. RadarIndex is a form field, so this loop leaves it at
                    ' 158.
                    g.FillEllipse(inBrush, New Rectangle(CInt(RadarSiteX(RadarIndex) - marker_size * marker_ratio), CInt(RadarSiteY(RadarIndex) - marker_size * marker_ratio), marker_size, marker_size))
                    g.FillEllipse(topBrush, New Rectangle(CInt(RadarSiteX(RadarIndex) - marker_size * marker_ratio + 1), CInt(RadarSiteY(RadarIndex) - marker_size * marker_ratio + 1), CInt(marker_size * marker_ratio), CInt(marker_size * marker_ratio)))
                Next RadarIndex
                topBrush.Dispose()
                inBrush.Dispose()
            End If
            g.Dispose()
        Catch FileNotFoundException As FileNotFoundException
            MessageBox.Show("National Radar background image was not found.  Please replace or reinstall program")
        Catch ex As Exception
            ' Any error other than a missing file shows the full exception text and then ends the
            ' whole program.
            MessageBox.Show(Convert.ToString(ex))
            End
        End Try
    End Sub 'draws welcome screen and handles the radar at the same time if data files previously downloaded
    ''' <summary>
    ''' Loads the five map overlays for the current station, downloading any that are not on disk.
    ''' Each overlay has its own Try so one failure does not stop the others. A failed download
    ''' falls back to images\blank.gif, and a failed load falls back to blankimage.
    ''' </summary>
    Sub check_for_radar_overlay_images()
        Try
            Try
                filename = path + "Topo/" + RadarID.Text + "_Topo_Short.jpg"
                If Not My.Computer.FileSystem.FileExists(filename) Then
                    sourcename = "http://radar.weather.gov/ridge/Overlays/Topo/Short/" + RadarID.Text + "_Topo_Short.jpg"
                    displayname = CityLabel1.Text + " Topography Overlay"
                    If Not dler.downloadfile(sourcename, filename, displayname, False) Then filename = path + "images/blank.gif"
                End If
                ' Downloaded files stay in the Topo, Rivers, County, Highways and Cities folders,
                ' so each overlay is fetched only once per station.
                radarimage(1) = Bitmap.FromFile(filename)
            Catch ex As Exception
                radarimage(1) = blankimage
            End Try
            Try
                filename = path + "Rivers/" + RadarID.Text + "_Rivers_Short.gif"
                If Not My.Computer.FileSystem.FileExists(filename) Then
                    sourcename = "http://radar.weather.gov/ridge/Overlays/Rivers/Short/" + RadarID.Text + "_Rivers_Short.gif"
                    displayname = CityLabel1.Text + " Rivers Overlay"
                    If Not dler.downloadfile(sourcename, filename, displayname, False) Then filename = path + "images/blank.gif"
                End If
                radarimage(2) = Bitmap.FromFile(filename)
            Catch ex As Exception
                radarimage(2) = blankimage
            End Try
            Try
                filename = path + "County/" + RadarID.Text + "_County_Short.gif"
                If Not My.Computer.FileSystem.FileExists(filename) Then
                    sourcename = "http://radar.weather.gov/ridge/Overlays/County/Short/" + RadarID.Text + "_County_Short.gif"
                    displayname = CityLabel1.Text + " County Overlay"
                    If Not dler.downloadfile(sourcename, filename, displayname, False) Then filename = path + "images/blank.gif"
                End If
                radarimage(4) = Bitmap.FromFile(filename)
            Catch ex As Exception
                radarimage(4) = blankimage
            End Try
            Try
                filename = path + "Highways/" + RadarID.Text + "_Highways_Short.gif"
                If Not My.Computer.FileSystem.FileExists(filename) Then
                    sourcename = "http://radar.weather.gov/ridge/Overlays/Highways/Short/" + RadarID.Text + "_Highways_Short.gif"
                    displayname = CityLabel1.Text + " Highways Overlay"
                    If Not dler.downloadfile(sourcename, filename, displayname, False) Then filename = path + "images/blank.gif"
                End If
                radarimage(5) = Bitmap.FromFile(filename)
            Catch ex As Exception
                radarimage(5) = blankimage
            End Try
            Try
                filename = path + "Cities/" + RadarID.Text + "_City_Short.gif"
                If Not My.Computer.FileSystem.FileExists(filename) Then
                    sourcename = "http://radar.weather.gov/ridge/Overlays/Cities/Short/" + RadarID.Text + "_City_Short.gif"
                    displayname = CityLabel1.Text + " Highways Overlay"
                    If Not dler.downloadfile(sourcename, filename, displayname, False) Then filename = path + "images/blank.gif"
                End If
                radarimage(6) = Bitmap.FromFile(filename)
            Catch ex As Exception
                radarimage(6) = blankimage
            End Try
            ProgressBar1.Hide()
            downloadtext.Hide()
            dlpanel.Hide()
            cancel_bt.Hide()
            ' twenty_miles becomes the smallest i from 10 to 50 where range_distance(0, i) is over
            ' 20. If no i qualifies, it keeps its previous value.
            For i As Integer = 10 To 50 'find twenty mile distance for zoom out after retaining icons size first time set here
                If range_distance(0, i) > 20 Then
                    twenty_miles = i
                    Exit For
                End If
            Next i
        Catch ex As Exception
            MessageBox.Show(Convert.ToString(ex))
        End Try
    End Sub 'check availability of all radar overlay components and show them
    ''' <summary>
    ''' Draws one station view. Layers are drawn in order, so the order of the DrawImage calls below
    ''' is the stacking order, bottom to top.
    ''' </summary>
    Sub checkforradarimages()
        Try
            ' Hail products are drawn entirely by hail_map, and none of the layering below
            ' applies.
            If rtype = "HP" Then hail_map() : Exit Sub
            If scene = "watch" Then watch_text.next_text.Text = "Downloading"
            Dim target As Boolean = target_on_map()
            '******* build UI *******
            RadarPictureBox.Width = 602 : RadarPictureBox.Height = 554
            strip_city.Text = CityLabel1.Text
            ' The bitmap is 600x550 while the box is 602x554.
            Dim rimage As New Bitmap(600, 550), g As Graphics = Graphics.FromImage(rimage)
            If radar_overlays(1) = True Then g.DrawImage(radarimage(1), xpos, ypos, _zoomWidth, _zoomHeight) 'show topo overlay
            If radar_overlays(2) = True Then g.DrawImage(radarimage(2), xpos, ypos, _zoomWidth, _zoomHeight)
            ' The topo and river layers are shown at once while the radar, warning and legend
            ' downloads run.
            RadarPictureBox.Image = rimage
            '****** check files and folders exist *****
            get_image_list() 'sets up global variable imagelist
            Dim folder As String = path + "local/" + RadarID.Text + "/", line As String = ""
            ' The last 25 characters of the station's list file are taken as the newest image file
            ' name. When the list file is missing, watch or auto-refresh mode goes to
            ' image_list_error, and otherwise the user gets a message. Both stop here before
            ' anything else is drawn.
            If My.Computer.FileSystem.FileExists(folder + rtype + ".txt") Then line = Strings.Right(My.Computer.FileSystem.ReadAllText(folder + rtype + ".txt"), 25) Else If scene = "watch" Or refresh.Checked = True Then image_list_error() : Exit Sub Else issue_error_message("An error occured obtaining the current image list.  Please try again.") : Exit Sub
            filename = folder + line
            sourcename = "http://radar.weather.gov/ridge/RadarImg/" + rtype + "/" + RadarID.Text + "/" + line
            '////////////////  main radar image 3 /////// 
            If Not My.Computer.FileSystem.FileExists(filename) Then
                If dler.downloadfile(sourcename, filename, "Radar Image", False) = True Then
                    radarimage(3) = Bitmap.FromFile(filename)
                    If rtype = "N0R" Then
                        update_radar_image_list() 'updates talking timer listing
                        ' Only a fresh N0R download moves the clutter history along: slot 1 to 2,
                        ' slot 0 to 1, and the new file into slot 0. The old slot 2 is dropped,
                        ' and ground_clutter then runs on the updated set.
                        gc_radar_images(2) = gc_radar_images(1) : gc_radar_images(1) = gc_radar_images(0) : gc_filename(2) = gc_filename(1) : gc_filename(1) = gc_filename(0) : gc_filename(0) = filename : ground_clutter() 'scroll reference 0 images ; remove most recent value of 4
                        If target = True And scene <> "watch" Then find_closest_rains() 'this function finds the three closest meaningful rain echoes to your location of >20 dBz within your county or state/list contains rain data value, distance from current location, and time value 
                        If target = True And scene <> "watch" Then calculate_rain_eta() 'this function calculates the reasonable ETA for 20 dBz+ echo when your location has no current data.  Echoes must be within 25 miles of location, otherwise, they are routed through check rain echoes.  the reflectivity is not considered in the calculation, just the distance and time
                    End If
                Else
                    ' If the download fails, the latest clutter image stands in for the radar
                    ' image and the method returns. Lightning, warnings and legend are not
                    ' redrawn, so the screen keeps the base layers from above.
                    radarimage(3) = gc_radar_images(0)
                    Exit Sub
                End If
            Else
                radarimage(3) = Bitmap.FromFile(filename) ' if the file already exists, puts it on the radarimages 2 object
                'check for ground clutter
                ground_clutter() 'sets up ground clutter images
                ' Slot 0 now holds this image, so its name goes with it; the watch panel reads the
                ' image time from it even when the image was stored by an earlier run.
                If rtype = "N0R" Or rtype = "NCR" Then gc_filename(0) = filename
                ' The first three characters of the last 25 in the previous file name (its station
                ' ID) are compared with the station ID. On a mismatch the older clutter slots are
                ' cleared so images from two stations are never combined.
                Dim gcct As String = Strings.Right(gc_filename(1), 25)
                If Strings.Left(gcct, 3) <> RadarID.Text Then
                    gc_radar_images(1) = blankimage : gc_radar_images(2) = blankimage
                    gc_filename(1) = "" : gc_filename(2) = ""
                End If
            End If '////////////////  main radar image 3 ///////
            '/////////   check for lighting strikes  //////////////////////
            If rtype = "N0R" Or rtype = "NCR" Then
                status.Text = "Lightning Check"
                draw_lightning_zone()
                If target = True Then
                    ' A home pixel with alpha over 100 on the lightning layer counts as inside the
                    ' zone. home_x and home_y must lie inside radarimage(9), or GetPixel throws
                    ' and the outer Catch reports it.
                    Dim px As Color = radarimage(9).GetPixel(home_x(), home_y())
                    If px.A > 100 Then
                        location_in_lightning_zone = True
                        ' warning(5) latches, so issue_warning(6) fires once per entry into the
                        ' zone and again only after the location has left it.
                        If warning(5) = False Then issue_warning(6) : warning(5) = True
                    Else
                        location_in_lightning_zone = False
                        warning(5) = False
                    End If
                Else
                    ' With no target on the map, only the flag is cleared and warning(5) keeps its
                    ' last value.
                    location_in_lightning_zone = False
                End If
            End If
            '**************************
            If radar_overlays(9) = True Then g.DrawImage(radarimage(9), xpos, ypos, _zoomWidth, _zoomHeight) 'show lightning strikes overlay
            ' The filtered image gc_radar_images(0) replaces the raw one only when slot 10 is on
            ' and the type is N0R.
            If radar_overlays(10) = False Or Not rtype = "N0R" Then g.DrawImage(radarimage(3), xpos, ypos, _zoomWidth, _zoomHeight) Else g.DrawImage(gc_radar_images(0), xpos, ypos, _zoomWidth, _zoomHeight)
            If radar_overlays(4) = True Then g.DrawImage(radarimage(4), xpos, ypos, _zoomWidth, _zoomHeight) 'county images
            If radar_overlays(5) = True Then g.DrawImage(radarimage(5), xpos, ypos, _zoomWidth, _zoomHeight) 'shows highways if selected
            If radar_overlays(6) = True Then g.DrawImage(radarimage(6), xpos, ypos, _zoomWidth, _zoomHeight)
            If rs_bt.Checked = True Then drawsites() 'show sites if selected
            If rs_bt.Checked = True Then g.DrawImage(radarimage(11), xpos, ypos, _zoomWidth, _zoomHeight) ' show target only if show sites is selected'
            RadarPictureBox.Image = rimage
            '********************************
            '//////////////////////////////////////////////////////////////////////////////////////
            '///////////            Warning Watch                       ////////////
            '//////////////////////////////////////////////////////////////////////////////////////
            status.Text = "Warnings"
            ' The tick count makes each warning file name unique. radar_checkfile decides whether
            ' to download, and when it returns False the image is read from file_to_use instead.
            filename = folder + RadarID.Text + "_WRN_" + Convert.ToString(DateTime.UtcNow.Ticks) + ".gif"
            sourcename = "http://radar.weather.gov/ridge/Warnings/Short/" + RadarID.Text + "_Warnings_0.gif"
            Dim oldWarning As Bitmap = radarimage(7)
            If radar_checkfile(RadarID.Text + "_WRN") = True Then
                If dler.downloadfile(sourcename, filename, "Warning", False) Then radarimage(7) = Bitmap.FromFile(filename) Else radarimage(7) = blankimage
            Else
                radarimage(7) = Bitmap.FromFile(file_to_use)
            End If
            If oldWarning IsNot blankimage Then oldWarning.Dispose()
            If radar_overlays(7) = True Then g.DrawImage(radarimage(7), xpos, ypos, _zoomWidth, _zoomHeight)
            '//////////////////////////////////////////////////////////////////////////////////////
            '///////////            Legends                         ////////////
            '//////////////////////////////////////////////////////////////////////////////////////
            filename = folder + RadarID.Text + "_" + rtype + "_LGD_" + Convert.ToString(DateTime.UtcNow.Ticks) + ".gif"
            sourcename = "http://radar.weather.gov/ridge/Legend/" + rtype + "/" + RadarID.Text + "_" + rtype + "_Legend_0.gif"
            Dim oldLegend As Bitmap = radarimage(8)
            If radar_checkfile(RadarID.Text + "_" + rtype + "_LGD") = True Then
                If dler.downloadfile(sourcename, filename, "Legend", False) Then radarimage(8) = Bitmap.FromFile(filename) Else radarimage(8) = blankimage
            Else
                radarimage(8) = Bitmap.FromFile(file_to_use)
            End If
            If oldLegend IsNot blankimage Then oldLegend.Dispose()
            If radar_overlays(8) = True Then g.DrawImage(radarimage(8), xpos, ypos, _zoomWidth, _zoomHeight) 'show legends overlay
            ' A red cross 20 px wide, centred on home, is drawn only when home display and
            ' location are on, zoom is off and the target is on the map.
            If homedisplay = True And zoom_cb.Checked = False And location_cb.Checked = True Then
                If target = True Then
                    Dim cPen As New Pen(Color.Red, 2)
                    g.DrawLine(cPen, home_x() + 10, home_y(), home_x() - 10, home_y())
                    g.DrawLine(cPen, home_x(), home_y() + 10, home_x(), home_y() - 10)
                    cPen.Dispose()
                End If
            End If
            g.Dispose()

            RadarPictureBox.Image = rimage
            ProgressBar1.Hide()
            downloadtext.Hide()
            dlpanel.Hide()
            cancel_bt.Hide()
            If location_in_lightning_zone = True Then tab2_label1.Text = "Lightning Risk" Else tab2_label1.Text = ""
            ' check_for_warnings runs only once the final image is on screen and only when home is
            ' on this map.
            If target = True Then check_for_warnings()
            status.Text = "Ready"
        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try
    End Sub 'call setfiles, readdata.  checkradarimages check that all associated files are downloaded and calls display on main or watch window.  manages timers and call downloader     
End Class
