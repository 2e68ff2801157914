Imports System.IO
Imports System.Net

''' <summary>
''' Fetches a file over HTTP into a local file while the main form's download panel shows the
''' caption and the progress. A loop's frames (multi) leave the panel up for the next frame, and a
''' cancel ends the whole loop with an ArgumentException.
''' </summary>
Public Class downloader

    ' Set by the main form's Cancel button; every download clears it when it starts.
    Public Shared cancelled As Boolean = False

    Public Function downloadfile(ByVal url As String, ByVal localFile As String, ByVal caption As String, ByVal multi As Boolean) As Boolean
        Dim ba(1023) As Byte
        Dim numbytes As Integer
        Dim totbytes As Integer = 0
        cancelled = False
        Directory.CreateDirectory(Path.GetDirectoryName(localFile))
        RadarForm.downloadtext.Text = caption
        RadarForm.ProgressBar1.Value = 0
        RadarForm.dlpanel.Show()
        RadarForm.ProgressBar1.Show()
        RadarForm.downloadtext.Show()
        RadarForm.cancel_bt.Show()
        Try
            Using response As WebResponse = WebRequest.Create(url).GetResponse(), urlstream As Stream = response.GetResponseStream(), localstream As Stream = File.Create(localFile)
                If response.ContentLength > 0 Then RadarForm.ProgressBar1.Maximum = CInt(response.ContentLength)
                Do
                    numbytes = urlstream.Read(ba, 0, 1024)
                    localstream.Write(ba, 0, numbytes)
                    totbytes += numbytes
                    If totbytes <= RadarForm.ProgressBar1.Maximum Then RadarForm.ProgressBar1.Value = totbytes
                    ' Lets the Cancel button's click run between chunks.
                    Application.DoEvents()
                Loop Until numbytes <= 0 Or cancelled
            End Using
        Catch ex As WebException
            If File.Exists(localFile) Then File.Delete(localFile)
            If ex.Status = WebExceptionStatus.Timeout Then Throw New TimeoutException(ex.Message)
            Return False
        Finally
            If Not multi Then
                RadarForm.dlpanel.Hide()
                RadarForm.cancel_bt.Hide()
            End If
        End Try
        If cancelled Then
            File.Delete(localFile)
            If multi Then Throw New ArgumentException("Download cancelled: " & caption)
            Return False
        End If
        Return True
    End Function

End Class
