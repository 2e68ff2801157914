' Maps a state label and map clicks to weather-site data, and fills the form's button and
' sub-button caption tables. wxregion reads StateLabel1.Text and returns a region code or its long
' name, and it also leaves that result in the shared nwsregion field. set_button_label writes
' fixed captions into the button_label and sub_button_label arrays, which are declared elsewhere
' in the form, so it must run before any code reads those captions. wxsites compares a pixel
' position against a built-in table of site coordinates and returns the nearest site's code or
' display name.
Imports System.Threading
Imports Microsoft.Win32
Imports Microsoft.Win32.RegistryKey

Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the region for the state or territory shown in StateLabel1. With full False the
    ''' result is a three-letter code; with full True it is the matching long name. It has no
    ''' declared return type, so callers receive an Object that holds a String.
    ''' </summary>
    Private Function wxregion(ByVal full As Boolean)
        ' The shared nwsregion field is cleared first, so a label that matches no entry leaves it
        ' empty rather than keeping the previous call's region.
        nwsregion = ""
        'Determin region by state
        If StateLabel1.Text = "Alabama" Then nwsregion = "srh"
        ' Every If in this chain is tested, since none of them uses ElseIf. Each label text
        ' appears only once, so at most one assignment fires, and the order of the lines does not
        ' change the result. Guam and Puerto Rico are handled the same way as the states.
        If StateLabel1.Text = "Alaska" Then nwsregion = "prh"
        If StateLabel1.Text = "Arizona" Then nwsregion = "wrh"
        If StateLabel1.Text = "Arkansas" Then nwsregion = "srh"
        If StateLabel1.Text = "California" Then nwsregion = "wrh"
        If StateLabel1.Text = "Colorado" Then nwsregion = "crh"
        If StateLabel1.Text = "Connecticut" Then nwsregion = "erh"
        If StateLabel1.Text = "Delaware" Then nwsregion = "erh"
        If StateLabel1.Text = "Florida" Then nwsregion = "srh"
        If StateLabel1.Text = "Georgia" Then nwsregion = "srh"
        If StateLabel1.Text = "Guam" Then nwsregion = "prh"
        If StateLabel1.Text = "Hawaii" Then nwsregion = "prh"
        If StateLabel1.Text = "Idaho" Then nwsregion = "wrh"
        If StateLabel1.Text = "Illinois" Then nwsregion = "crh"
        If StateLabel1.Text = "Indiana" Then nwsregion = "crh"
        If StateLabel1.Text = "Iowa" Then nwsregion = "crh"
        If StateLabel1.Text = "Kansas" Then nwsregion = "crh"
        If StateLabel1.Text = "Kentucky" Then nwsregion = "crh"
        If StateLabel1.Text = "Louisiana" Then nwsregion = "srh"
        If StateLabel1.Text = "Maine" Then nwsregion = "erh"
        If StateLabel1.Text = "Maryland" Then nwsregion = "erh"
        If StateLabel1.Text = "Massachusetts" Then nwsregion = "erh"
        If StateLabel1.Text = "Michigan" Then nwsregion = "crh"
        If StateLabel1.Text = "Minnesota" Then nwsregion = "crh"
        If StateLabel1.Text = "Mississippi" Then nwsregion = "srh"
        If StateLabel1.Text = "Missouri" Then nwsregion = "crh"
        If StateLabel1.Text = "Montana" Then nwsregion = "wrh"
        If StateLabel1.Text = "Nebraska" Then nwsregion = "crh"
        If StateLabel1.Text = "Nevada" Then nwsregion = "wrh"
        If StateLabel1.Text = "New Hampshire" Then nwsregion = "erh"
        If StateLabel1.Text = "New Jersey" Then nwsregion = "erh"
        If StateLabel1.Text = "New Mexico" Then nwsregion = "srh"
        If StateLabel1.Text = "New York" Then nwsregion = "erh"
        If StateLabel1.Text = "North Carolina" Then nwsregion = "erh"
        If StateLabel1.Text = "North Dakota" Then nwsregion = "crh"
        If StateLabel1.Text = "Ohio" Then nwsregion = "crh"
        If StateLabel1.Text = "Oklahoma" Then nwsregion = "srh"
        If StateLabel1.Text = "Oregon" Then nwsregion = "wrh"
        If StateLabel1.Text = "Pennsylvania" Then nwsregion = "erh"
        If StateLabel1.Text = "Puerto Rico" Then nwsregion = "srh"
        If StateLabel1.Text = "Rhode Island" Then nwsregion = "erh"
        If StateLabel1.Text = "South Carolina" Then nwsregion = "erh"
        If StateLabel1.Text = "South Dakota" Then nwsregion = "crh"
        If StateLabel1.Text = "Tennessee" Then nwsregion = "srh"
        If StateLabel1.Text = "Texas" Then nwsregion = "srh"
        If StateLabel1.Text = "Utah" Then nwsregion = "wrh"
        If StateLabel1.Text = "Vermont" Then nwsregion = "erh"
        If StateLabel1.Text = "Virginia" Then nwsregion = "erh"
        If StateLabel1.Text = "Washington" Then nwsregion = "wrh"
        If StateLabel1.Text = "West Virginia" Then nwsregion = "erh"
        If StateLabel1.Text = "Wisconsin" Then nwsregion = "crh"
        If StateLabel1.Text = "Wyoming" Then nwsregion = "crh"
        ' Converts the short code into a long name in place. For example, "Texas" gives "srh"
        ' above, which becomes "Southern" here. An empty result matches none of these five tests
        ' and stays empty.
        If full Then
            If nwsregion = "erh" Then nwsregion = "Eastern"
            If nwsregion = "srh" Then nwsregion = "Southern"
            If nwsregion = "crh" Then nwsregion = "Central"
            If nwsregion = "wrh" Then nwsregion = "Western"
            If nwsregion = "prh" Then nwsregion = "Pacific"
        End If
        ' The value is both returned and kept in nwsregion, so other code that reads the field
        ' afterward sees the outcome of this call, whether it was the short or the long form.
        Return nwsregion
    End Function

    ''' <summary>
    ''' Fills two caption tables. The first index of button_label(group, button) selects one of six
    ''' groups, and its second index selects a button slot. sub_button_label adds a third index for
    ''' the entry under that button. Every group sets slot 1 to "Scene" and slot 7 to "Storm
    ''' Monitor". Slots that a group skips are never written here, so they keep whatever value they
    ''' already held. Every group also fills sub-entries 1 through 6 under "Scene" with the same six
    ''' captions.
    ''' </summary>
    Private Sub set_button_label()
        ' Group 1 uses only button slots 1, 2 and 7, so slots 3 through 6 stay unassigned for this
        ' group.
        button_label(1, 1) = "Scene"
        button_label(1, 2) = "Regional Radar"
        button_label(1, 7) = "Storm Monitor"
        'Subbutton labels
        sub_button_label(1, 1, 1) = "National Radar"
        sub_button_label(1, 1, 2) = "Local Radar"
        sub_button_label(1, 1, 3) = "Satellite"
        sub_button_label(1, 1, 4) = "Weather Picture"
        sub_button_label(1, 1, 5) = "Weather"
        sub_button_label(1, 1, 6) = "Astronomy"
        ' Regional choices under button 2 use sub-indices 1 through 11, so the third dimension of
        ' sub_button_label must reach at least 11 for this group.
        sub_button_label(1, 2, 1) = "National"
        sub_button_label(1, 2, 2) = "Northeast"
        sub_button_label(1, 2, 3) = "Southeast"
        sub_button_label(1, 2, 4) = "Great Lakes"
        sub_button_label(1, 2, 5) = "S. Mississippi Valley"
        sub_button_label(1, 2, 6) = "N. Mississippi Valley"
        sub_button_label(1, 2, 7) = "Southern Plains"
        sub_button_label(1, 2, 8) = "Northern Rockies"
        sub_button_label(1, 2, 9) = "Southern Rockies"
        sub_button_label(1, 2, 10) = "Northwest Pacific"
        sub_button_label(1, 2, 11) = "Southwest Pacific"
        '******************************************************'
        button_label(2, 1) = "Scene"
        ' Group 2 is the only group that fills all seven button slots.
        button_label(2, 2) = "Radar Type"
        button_label(2, 3) = "Radar Tools"
        button_label(2, 4) = "Satellite"
        button_label(2, 5) = "Forecast"
        button_label(2, 6) = "Radar Options"
        button_label(2, 7) = "Storm Monitor"
        'Sub Button LABELS '
        sub_button_label(2, 1, 1) = "National Radar"
        sub_button_label(2, 1, 2) = "Local Radar"
        sub_button_label(2, 1, 3) = "Satellite"
        sub_button_label(2, 1, 4) = "Weather Picture"
        sub_button_label(2, 1, 5) = "Weather"
        sub_button_label(2, 1, 6) = "Astronomy"
        ' Sub-indices 1 through 9 under "Radar Type" list the product choices for this group.
        sub_button_label(2, 2, 1) = "Base Reflectivity"
        sub_button_label(2, 2, 2) = "Composite Reflectivity"
        sub_button_label(2, 2, 3) = "Storm Velocity"
        sub_button_label(2, 2, 4) = "Base Velocity"
        sub_button_label(2, 2, 5) = "1-Hour Precipitation"
        sub_button_label(2, 2, 6) = "Storm Total Precipitation"
        sub_button_label(2, 2, 7) = "Echo Tops"
        sub_button_label(2, 2, 8) = "Verticle Int. Liquid"
        sub_button_label(2, 2, 9) = "Hail Probability"
        ' "Radar Tools" uses sub-indices 1 through 7 for its entries.
        sub_button_label(2, 3, 1) = "Precipitation Coverage"
        sub_button_label(2, 3, 2) = "Precipitation Trend"
        sub_button_label(2, 3, 3) = "Precipitation Range"
        sub_button_label(2, 3, 4) = "Analyze"
        sub_button_label(2, 3, 5) = "Merge Nearby Radar"
        sub_button_label(2, 3, 6) = "Merge Raw Radar"
        sub_button_label(2, 3, 7) = "GC Filter"
        sub_button_label(2, 4, 1) = "Visible"
        sub_button_label(2, 4, 2) = "Infrared"
        sub_button_label(2, 4, 3) = "Infrared - Color"
        sub_button_label(2, 4, 4) = "Water Vapor"
        ' "Forecast" has a single sub-entry, so sub-indices 2 and up stay unset under this button.
        sub_button_label(2, 5, 1) = "Forecast"
        sub_button_label(2, 6, 1) = "Topography"
        sub_button_label(2, 6, 2) = "Rivers"
        sub_button_label(2, 6, 3) = "Radar"
        sub_button_label(2, 6, 4) = "Counties"
        sub_button_label(2, 6, 5) = "Highways"
        sub_button_label(2, 6, 6) = "Cities"
        sub_button_label(2, 6, 7) = "Warnings"
        sub_button_label(2, 6, 8) = "Legend"
        sub_button_label(2, 6, 9) = "Lightning Zone"
        ' This caption sits at sub-index 10 under "Radar Options" and is the highest sub-index
        ' filled in group 2.
        sub_button_label(2, 6, 10) = "Ground Clutter Filter"
        '******************************************************'
        button_label(3, 1) = "Scene"
        ' Group 3 fills button slots 1 through 4 and slot 7. Slots 5 and 6 remain unset.
        button_label(3, 2) = "Satellite Channel"
        button_label(3, 3) = "East - Color"
        button_label(3, 4) = "West - Color"
        button_label(3, 7) = "Storm Monitor"
        'Sub Button LABELS '
        sub_button_label(3, 1, 1) = "National Radar"
        sub_button_label(3, 1, 2) = "Local Radar"
        sub_button_label(3, 1, 3) = "Satellite"
        sub_button_label(3, 1, 4) = "Weather Picture"
        sub_button_label(3, 1, 5) = "Weather"
        sub_button_label(3, 1, 6) = "Astronomy"
        sub_button_label(3, 2, 1) = "Visible"
        sub_button_label(3, 2, 2) = "Infrared"
        sub_button_label(3, 2, 3) = "Infrared - Color"
        sub_button_label(3, 2, 4) = "Water Vapor"
        ' "Satellite Loop" is placed at sub-index 12, which skips 5 through 11. The
        ' sub_button_label array must therefore allow a third index of at least 12, or this
        ' assignment throws an IndexOutOfRangeException.
        sub_button_label(3, 2, 12) = "Satellite Loop"
        '******************************************************'
        button_label(4, 1) = "Scene"
        ' Group 4 gets only "Scene" and "Storm Monitor" buttons, plus the six "Scene" sub-entries
        ' below.
        button_label(4, 7) = "Storm Monitor"
        'Sub Button LABELS '
        sub_button_label(4, 1, 1) = "National Radar"
        sub_button_label(4, 1, 2) = "Local Radar"
        sub_button_label(4, 1, 3) = "Satellite"
        sub_button_label(4, 1, 4) = "Weather Picture"
        sub_button_label(4, 1, 5) = "Weather"
        sub_button_label(4, 1, 6) = "Astronomy"
        '******************************************************'
        button_label(5, 1) = "Scene"
        ' Group 5 fills button slots 1 through 5 and slot 7, and defines sub-entries only under
        ' buttons 2 and 3.
        button_label(5, 2) = "Weather Maps"
        button_label(5, 3) = "Outlook"
        button_label(5, 4) = "Current Weather"
        button_label(5, 5) = "Active Watches"
        button_label(5, 7) = "Storm Monitor"
        'Sub Button LABELS '
        sub_button_label(5, 1, 1) = "National Radar"
        sub_button_label(5, 1, 2) = "Local Radar"
        sub_button_label(5, 1, 3) = "Satellite"
        sub_button_label(5, 1, 4) = "Weather Picture"
        sub_button_label(5, 1, 5) = "Weather"
        sub_button_label(5, 1, 6) = "Astronomy"
        sub_button_label(5, 2, 1) = "High Temperature"
        sub_button_label(5, 2, 2) = "Low Temperature"
        sub_button_label(5, 2, 3) = "Temperature"
        sub_button_label(5, 2, 4) = "Sky Cover"
        sub_button_label(5, 2, 5) = "Dew Point"
        sub_button_label(5, 2, 6) = "Relative Humidity"
        sub_button_label(5, 2, 7) = "Wind Speed"
        sub_button_label(5, 2, 8) = "Wave Hight"
        sub_button_label(5, 3, 1) = "6hr Rain Amount"
        sub_button_label(5, 3, 2) = "6hr Snow Amount"
        sub_button_label(5, 3, 3) = "12hr Chance Precip"
        sub_button_label(5, 3, 4) = "Wind Speed > 34 Knots"
        sub_button_label(5, 3, 5) = "Convection Forecast"
        sub_button_label(5, 3, 6) = "Hail Probability"
        sub_button_label(5, 3, 7) = "Tornado Probability"
        '******************************************************'
        button_label(6, 1) = "Scene"
        ' Group 6 repeats group 4's layout: it has just the two shared buttons and the six "Scene"
        ' sub-entries.
        button_label(6, 7) = "Storm Monitor"
        'Sub Button LABELS '
        sub_button_label(6, 1, 1) = "National Radar"
        sub_button_label(6, 1, 2) = "Local Radar"
        sub_button_label(6, 1, 3) = "Satellite"
        sub_button_label(6, 1, 4) = "Weather Picture"
        sub_button_label(6, 1, 5) = "Weather"
        sub_button_label(6, 1, 6) = "Astronomy"
    End Sub

    ''' <summary>
    ''' Finds the site nearest to the point (xm, ym) by checking every entry in the local table.
    ''' With name True it returns the display name; otherwise it returns the site code. It returns
    ''' an empty string when no site lies within the distance limit.
    ''' </summary>
    Private Function wxsites(ByVal xm As Integer, ByVal ym As Integer, ByVal name As Boolean) As String
        ' Each array holds elements 0 through 61. Element 0 is never set or read because the
        ' search loop starts at 1, so each table has 61 usable entries.
        Dim wxsitecd(61) As String
        Dim wxsitenm(61) As String
        Dim i As Integer
        ' The x and y coordinates are kept in parallel arrays. Index i refers to the same site in
        ' wxsitecd, wxsitenm, xh2 and yh2, so adding or removing a site means editing all four
        ' arrays at the same index.
        Dim xh2(61) As Integer
        Dim yh2(61) As Integer
        wxsitecd(1) = "akeastmain"
        wxsitecd(2) = "akeastsouth"
        wxsitecd(3) = "aknorth"
        wxsitecd(4) = "aksouthcoast"
        wxsitecd(5) = "aksouthwest"
        wxsitecd(6) = "alabama"
        wxsitecd(7) = "aleutians"
        wxsitecd(8) = "arizona"
        wxsitecd(9) = "arkansas"
        wxsitecd(10) = "colorado"
        wxsitecd(11) = "connecticut"
        wxsitecd(12) = "delaware"
        wxsitecd(13) = "easthawaii"
        wxsitecd(14) = "easttexas"
        wxsitecd(15) = "florida"
        wxsitecd(16) = "georgia"
        wxsitecd(17) = "guam"
        wxsitecd(18) = "hawaii"
        wxsitecd(19) = "idaho"
        wxsitecd(20) = "illinois"
        wxsitecd(21) = "indiana"
        wxsitecd(22) = "iowa"
        wxsitecd(23) = "kansas"
        wxsitecd(24) = "kentucky"
        wxsitecd(25) = "louisiana"
        wxsitecd(26) = "maine"
        wxsitecd(27) = "maryland"
        wxsitecd(28) = "massachusetts"
        wxsitecd(29) = "michigan"
        wxsitecd(30) = "minnesota"
        wxsitecd(31) = "mississippi"
        wxsitecd(32) = "missouri"
        wxsitecd(33) = "montana"
        wxsitecd(34) = "nebraska"
        wxsitecd(35) = "nevada"
        wxsitecd(36) = "newhampshire"
        wxsitecd(37) = "newjersey"
        wxsitecd(38) = "newmexico"
        wxsitecd(39) = "newyork"
        wxsitecd(40) = "northcalifornia"
        wxsitecd(41) = "northcarolina"
        wxsitecd(42) = "northdakota"
        wxsitecd(43) = "ohio"
        wxsitecd(44) = "oklahoma"
        wxsitecd(45) = "oregon"
        wxsitecd(46) = "pennsylvania"
        wxsitecd(47) = "puertorico"
        wxsitecd(48) = "rhodeisland"
        wxsitecd(49) = "southcalifornia"
        wxsitecd(50) = "southcarolina"
        wxsitecd(51) = "southdakota"
        wxsitecd(52) = "tennessee"
        wxsitecd(53) = "utah"
        wxsitecd(54) = "vermont"
        wxsitecd(55) = "virginia"
        wxsitecd(56) = "washington"
        wxsitecd(57) = "westhawaii"
        wxsitecd(58) = "westtexas"
        wxsitecd(59) = "westvirginia"
        wxsitecd(60) = "wisconsin"
        wxsitecd(61) = "wyoming"
        ' Eleven sites have both coordinates set to zero: indices 1 to 5, 7, 13, 17, 18, 47 and
        ' 57. They all sit at the point (0,0) and can only win for positions closest to that
        ' corner.
        xh2(1) = 0
        xh2(2) = 0
        xh2(3) = 0
        xh2(4) = 0
        xh2(5) = 0
        xh2(6) = 335
        xh2(7) = 0
        xh2(8) = 115
        xh2(9) = 285
        xh2(10) = 170
        xh2(11) = 444
        xh2(12) = 426
        xh2(13) = 0
        xh2(14) = 249
        xh2(15) = 386
        xh2(16) = 364
        xh2(17) = 0
        xh2(18) = 0
        xh2(19) = 106
        xh2(20) = 310
        xh2(21) = 335
        xh2(22) = 273
        xh2(23) = 233
        xh2(24) = 346
        xh2(25) = 284
        xh2(26) = 465
        xh2(27) = 415
        xh2(28) = 453
        xh2(29) = 343
        xh2(30) = 265
        xh2(31) = 310
        xh2(32) = 284
        xh2(33) = 150
        xh2(34) = 225
        xh2(35) = 82
        xh2(36) = 450
        xh2(37) = 432
        xh2(38) = 165
        xh2(39) = 422
        xh2(40) = 37
        xh2(41) = 397
        xh2(42) = 220
        xh2(43) = 363
        xh2(44) = 240
        xh2(45) = 58
        xh2(46) = 403
        xh2(47) = 0
        xh2(48) = 453
        xh2(49) = 61
        xh2(50) = 386
        xh2(51) = 219
        xh2(52) = 338
        xh2(53) = 121
        xh2(54) = 439
        xh2(55) = 407
        xh2(56) = 68
        xh2(57) = 0
        xh2(58) = 200
        xh2(59) = 381
        xh2(60) = 301
        xh2(61) = 161

        yh2(1) = 0
        yh2(2) = 0
        yh2(3) = 0
        yh2(4) = 0
        yh2(5) = 0
        yh2(6) = 244
        yh2(7) = 0
        yh2(8) = 217
        yh2(9) = 226
        yh2(10) = 177
        yh2(11) = 138
        yh2(12) = 172
        yh2(13) = 0
        yh2(14) = 263
        yh2(15) = 291
        yh2(16) = 242
        yh2(17) = 0
        yh2(18) = 0
        yh2(19) = 117
        yh2(20) = 166
        yh2(21) = 167
        yh2(22) = 148
        yh2(23) = 188
        yh2(24) = 197
        yh2(25) = 268
        yh2(26) = 94
        yh2(27) = 169
        yh2(28) = 129
        yh2(29) = 128
        yh2(30) = 102
        yh2(31) = 245
        yh2(32) = 188
        yh2(33) = 86
        yh2(34) = 152
        yh2(35) = 163
        yh2(36) = 116
        yh2(37) = 157
        yh2(38) = 224
        yh2(39) = 127
        yh2(40) = 152
        yh2(41) = 210
        yh2(42) = 91
        yh2(43) = 164
        yh2(44) = 217
        yh2(45) = 111
        yh2(46) = 153
        yh2(47) = 0
        yh2(48) = 136
        yh2(49) = 209
        yh2(50) = 231
        yh2(51) = 122
        yh2(52) = 217
        yh2(53) = 172
        yh2(54) = 113
        yh2(55) = 191
        yh2(56) = 71
        yh2(57) = 0
        yh2(58) = 260
        yh2(59) = 182
        yh2(60) = 120
        yh2(61) = 131

        ' Display names follow the same order as the codes. Several entries, such as the first
        ' five, simply repeat the code text, so name True and name False return the same string
        ' for those sites.
        wxsitenm(1) = "akeastmain"
        wxsitenm(2) = "akeastsouth"
        wxsitenm(3) = "aknorth"
        wxsitenm(4) = "aksouthcoast"
        wxsitenm(5) = "aksouthwest"
        wxsitenm(6) = "Alabama"
        wxsitenm(7) = "aleutians"
        wxsitenm(8) = "Arizona"
        wxsitenm(9) = "Arkansas"
        wxsitenm(10) = "Colorado"
        wxsitenm(11) = "Connecticut"
        wxsitenm(12) = "Delaware"
        wxsitenm(13) = "easthawaii"
        wxsitenm(14) = "East Texas"
        wxsitenm(15) = "Florida"
        wxsitenm(16) = "Georgia"
        wxsitenm(17) = "Guam"
        wxsitenm(18) = "Hawaii"
        wxsitenm(19) = "Idaho"
        wxsitenm(20) = "Illinois"
        wxsitenm(21) = "Indiana"
        wxsitenm(22) = "Iowa"
        wxsitenm(23) = "Kansas"
        wxsitenm(24) = "Kentucky"
        wxsitenm(25) = "Louisiana"
        wxsitenm(26) = "Maine"
        wxsitenm(27) = "Maryland"
        wxsitenm(28) = "Massachusetts"
        wxsitenm(29) = "Michigan"
        wxsitenm(30) = "Minnesota"
        wxsitenm(31) = "Mississippi"
        wxsitenm(32) = "Missouri"
        wxsitenm(33) = "Montana"
        wxsitenm(34) = "Nebraska"
        wxsitenm(35) = "Nevada"
        wxsitenm(36) = "New Hampshire"
        wxsitenm(37) = "New Jersey"
        wxsitenm(38) = "New Mexico"
        wxsitenm(39) = "New York"
        wxsitenm(40) = "North California"
        wxsitenm(41) = "North Carolina"
        wxsitenm(42) = "North Dakota"
        wxsitenm(43) = "Ohio"
        wxsitenm(44) = "Oklahoma"
        wxsitenm(45) = "Oregon"
        wxsitenm(46) = "Pennsylvania"
        wxsitenm(47) = "Puerto Rico"
        wxsitenm(48) = "Rhode Island"
        wxsitenm(49) = "South California"
        wxsitenm(50) = "South Carolina"
        wxsitenm(51) = "South Dakota"
        wxsitenm(52) = "Tennessee"
        wxsitenm(53) = "Utah"
        wxsitenm(54) = "Vermont"
        wxsitenm(55) = "Virginia"
        wxsitenm(56) = "Washington"
        wxsitenm(57) = "West Hawaii"
        wxsitenm(58) = "West Texas"
        wxsitenm(59) = "West Virginia"
        wxsitenm(60) = "Wisconsin"
        wxsitenm(61) = "Wyoming"

        ' Assigning the function name sets the return value. This empty string is what the caller
        ' gets when no site passes the distance test.
        wxsites = ""
        Dim dtc As Double
        Dim dy As Integer
        Dim dx As Integer
        Dim closest As Double
        ' Only sites strictly closer than 1000 pixels are accepted. Each accepted site then
        ' becomes the new, tighter limit for the sites that follow.
        closest = 1000 'Initial limit in pixels
        'Find the nearest site on the map
        For i = 1 To 61
            dx = xm - xh2(i)
            dy = ym - yh2(i)
            ' For example, a click at (340,250) against Alabama at (335,244) gives dx 5 and dy 6,
            ' so the distance is Sqrt(25 + 36) = Sqrt(61), about 7.81.
            dtc = Math.Sqrt(Math.Pow(dx, 2) + Math.Pow(dy, 2)) 'pythagorean theorom "Calculate distance to site in pixels"
            ' The test uses strict less-than, so when two sites are equally close the earlier
            ' index wins. For example, a position of (3,4) is 5 pixels from index 1. The other ten
            ' sites at (0,0) tie at 5 and do not replace it, so the result is "akeastmain".
            If dtc < closest Then
                ' The best distance is kept unrounded, and later sites are compared against it.
                closest = dtc
                ' The name flag only chooses which parallel array supplies the result. Both the
                ' distance search and the chosen index are the same either way.
                If name Then wxsites = wxsitenm(i) Else wxsites = wxsitecd(i)
            End If
        Next
    End Function

End Class
