' Declares the state and Windows interop for a form that shows weather radar and satellite
' imagery. The constructor builds the designer controls, and Dispose releases the designer's
' component container. Every other member is field storage: parallel per-site arrays, image and
' loop buffers, and helper windows and workers. Field initializers allocate these when the form is
' constructed, so they are ready before any event handler runs.
Imports System.Media
Imports System.Drawing.Imaging
Imports System.IO
Imports System.ComponentModel
Imports System.Threading
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' VB runs the field initializers right after MyBase.New(), before InitializeComponent. So the
    ''' helper forms, background workers and large arrays below already exist when the controls are
    ''' created.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only when disposing is True. On the finalizer path (False),
        ' only the base class cleans up.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses. Reassigning a field
    ''' moves the handler binding to the new control.
    ''' </summary>
    Friend WithEvents sub8 As Button
    Friend WithEvents sub9 As Button
    Friend WithEvents sub11 As Button
    Friend WithEvents sub10 As Button
    Friend WithEvents sub12 As Button
    Friend WithEvents SatelliteImageQualityToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents QualityLowItem As ToolStripMenuItem
    Friend WithEvents QualityModerateItem As ToolStripMenuItem
    Friend WithEvents QualityModerateHighItem As ToolStripMenuItem
    Friend WithEvents QualityHighItem As ToolStripMenuItem
    Friend WithEvents QualityBestItem As ToolStripMenuItem
    Friend WithEvents sub13 As Button
    Friend WithEvents regionlabel As Label
    Friend WithEvents regionid As LinkLabel
    Friend WithEvents sub6 As Button
    Friend WithEvents sub7 As Button
    Friend WithEvents TrackBar1 As TrackBar
    Friend WithEvents ShowSlider As ToolStripMenuItem
    Friend WithEvents b7 As Button
    Friend WithEvents watch_timer As System.Windows.Forms.Timer
    Friend WithEvents HomeButton As Button
    Friend WithEvents satlabel As Label
    Friend WithEvents radarlabel As Label
    Friend WithEvents wxlabel As Label
    Friend WithEvents RadarID As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents RegisterToolStripMenuItem As ToolStripMenuItem
#End Region

#Region "Functions and subs declarations"

    ''' <summary>
    ''' These objects are created once, with the form, and live for its whole lifetime. Their events
    ''' are reachable through Handles clauses because they are declared WithEvents.
    ''' </summary>
    Dim WithEvents BackgroundWorker1 As New System.ComponentModel.BackgroundWorker
    Dim WithEvents WallpaperPrep As New System.ComponentModel.BackgroundWorker
    Dim WithEvents LoopWindow As New loopform
    Dim WithEvents ZoomWindow As New zoomform
    Dim WithEvents TrendGraph As New ToolGraphForm
    Dim WithEvents RangeWindow As New range

    ''' <summary>
    ''' Auto lets the runtime pick the ANSI or Unicode export of the Win32 function to match how the
    ''' String is marshalled. With SPI_SETDESKWALLPAPER, lpvParam carries the image file path.
    ''' </summary>
    Private Declare Auto Function SystemParametersInfo Lib "user32.dll" _
           Alias "SystemParametersInfo" _
           (ByVal uAction As Int32, ByVal uParam As Int32, ByVal lpvParam As String, ByVal fuWinIni As Int32) As Int32
    ''' <summary>
    ''' Action code 20 sets the desktop wallpaper. The two flags are combined with Or: the first
    ''' saves the setting to the user profile and the second broadcasts the change to running
    ''' windows.
    ''' </summary>
    Const SPI_SETDESKWALLPAPER As Int32 = 20
    Const SPIF_UPDATEINIFILE As Int32 = &H1
    Const SPIF_SENDWININICHANGE As Int32 = &H2

#End Region

#Region "Variable declaration and type"
    'variables
    ' this makes the arrays work.  sites = total sites


    'Generic Variables
    Private rtype As String = "N0R"
    ''' <summary>
    ''' A VB upper bound of 159 gives 160 elements, indices 0 to 159. These arrays are indexed in
    ''' parallel, so one index selects a site's name, pixel position, city, state, elevation,
    ''' coordinates and pixel size together.
    ''' </summary>
    Private _radarSites(159) As String
    Private RadarSiteX(159) As Integer
    Private RadarSiteY(159) As Integer
    Private rs_city(159) As String
    Private rs_state(159) As String
    Private _siteElevations(159) As String
    Private lon(159) As Double
    Private lat(159) As Double
    Private PixelSizes(159) As Double
    Private satloc(35) As String
    Private nwsregion As String
    ''' <summary>
    ''' Bounds (6, 7) give a 7 by 8 table. sub_button_label adds a third dimension of 14, which is 7
    ''' × 8 × 14 = 784 strings.
    ''' </summary>
    Private button_label(6, 7) As String
    Private sub_button_label(6, 7, 13) As String
    Private active_regional_radar(10) As Boolean
    Private radar_overlays(10) As Boolean
    Private radar_type As String
    Private xmouse As Integer
    Private ymouse As Integer
    'Range Tool Variables
    Private marker_size As Integer = 10
    Private RadarIndex As Integer = 1
    Private _panX As Integer
    Private _panY As Integer
    Private _clickPosition As Integer
    Private _pointXY As Integer
    Private pbtrack As String
    'default variables
    Private path As String = System.Windows.Forms.Application.StartupPath & "/"
    Private justback As Integer = 0
    Private scene As String = "national"
    Private filename As String
    Private oldfilename As String
    Private sourcename As String = "http://radar.weather.gov/ridge/Conus/RadarImg/latest_Small.gif"
    Private displayname As String
    Private dlsuccess As Boolean = False
    Private updatetime As Integer = 20
    Private tries As Integer
    Private connect As Boolean = False
    Private iwidth As Integer
    Private iheight As Integer
    Private marker_ratio As Double = 0.67
    Private cancelled As Boolean = False
    Private sites As Integer = 0
    Private satimagenumber(9) As Integer
    Private warnimagenumber As Integer = 0
    Private looping As Boolean = False
    Private zooming As Boolean = False
    Private homelat As Double
    Private homelon As Double
    Private homedisplay As Boolean = False
    Private timezoneoffset As Integer
    Private moonage As Integer = 0
    Private refresh_time As Date
    Dim file_to_use As String
    Private defaultsite As Integer
    Private defaultscene As String
    Private radarwallpaper As Boolean = True
    'Loop Variables
    Private loopfile(55) As String
    Private numbertoloop As Integer = 12
    Private loopname(55) As Object
    Private radarimage(11) As Bitmap
    Private wallimage As Bitmap
    Private loopimage(55) As Bitmap
    Private list_of_radar_images(55) As String
    Private radar_images(55) As Bitmap
    Private gc_radar_images(3) As Bitmap
    Private gc_filename(3) As String
    Private blankimage As Bitmap
    Private xpos As Integer = 0
    Private ypos As Integer = 0
    Private _zoomWidth As Integer = 600
    Private _zoomHeight As Integer = 550
    Private _boxX As Double = 0
    Private _boxY As Double = 0
    Private urlcurrent As String = ""
    Private urlcurrent_ac As String = ""
    Private wxtype As String = "conus"
    Private wxsource As String = ""
    Private ColorPalette(24) As Integer
    Private rlcount(37) As Double
    Private trendscanning As Integer = 0
    Private are_we_trend_scanning As Boolean = False
    Private trend(3, 23) As String
    ''' <summary>
    ''' This array holds 6 × 603 × 553 = 2,000,754 integers, about 8 MB. It is allocated when the
    ''' form is constructed.
    ''' </summary>
    Private radar_array(5, 602, 552) As Integer
    Private pb_img As Bitmap
    Private twenty_miles As Integer = 0
    Private radar_helper As New RadarHelper
    Private dler As New downloader
    Private available_radar_images As Integer = 0
    Private location_in_lightning_zone As Boolean = False
    ''' <summary>
    ''' Each of the three arrays has six entries, and every entry starts at 500. warning below also
    ''' has six entries, indices 0 to 5.
    ''' </summary>
    Private rain_distance() As Integer = {500, 500, 500, 500, 500, 500}
    Private strong_rain_distance() As Integer = {500, 500, 500, 500, 500, 500}
    Private severe_rain_distance() As Integer = {500, 500, 500, 500, 500, 500}
    Private watch_mode As Boolean = False
    Private watch_show_radar As Boolean = True
    Private temp As Integer
    Private warning(5) As Boolean
    Friend registered As Boolean = False
    Private OriginalWallpaper As Object
    Private OriginalWallpaperTile As Object
    Private OriginalWallpaperStyle As Object

#End Region


End Class
