''' <summary>
''' Fetches the NWS pictures that the main form opens at once, and numbers the radar products.
''' </summary>
Public Class RadarHelper

    Private dler As New downloader

    ''' <summary>
    ''' Returns the local file: fileprefix and ext, with the UTC tick count between them when
    ''' stamped, the form whose age radar_checkfile reads.
    ''' </summary>
    Public Function get_nws_image(ByVal fileprefix As String, ByVal ext As String, ByVal url As String, ByVal caption As String, ByVal stamped As Boolean) As String
        Dim localfile As String = fileprefix & ext
        If stamped Then localfile = fileprefix & Convert.ToString(Date.UtcNow.Ticks) & ext
        dler.downloadfile(url, localfile, caption, False)
        Return localfile
    End Function

    ''' <summary>
    ''' The product's number in the order the Radar Types buttons list them, N0R 1 to HP 9.
    ''' </summary>
    Public Function rnumber(ByVal rtype As String) As Integer
        Return Array.IndexOf(New String() {"", "N0R", "NCR", "N0S", "N0V", "N1P", "NTP", "NET", "NVL", "HP"}, rtype)
    End Function

End Class
