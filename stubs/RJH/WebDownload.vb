' Stand-in for the RJH web download helper (RJH.Utils.WebDownload): downloads a URL into memory over HTTP,
' reporting the bytes read so far while it reads.
Imports System.IO
Imports System.Net

Namespace RJH.Utils.WebDownload
    Public Delegate Sub DownloadProgressHandler(ByVal bytesRead As Integer, ByVal totalBytes As Integer)
    Public Delegate Sub DownloadCompleteHandler(ByVal dataDownloaded As Byte())

    Public Class WebDownload
        ''' <summary>Blocks until the whole response is read; totalBytes is -1 when the server sends no length.</summary>
        Public Function Download(ByVal url As String, ByVal progress As DownloadProgressHandler) As Byte()
            Dim request As WebRequest = WebRequest.Create(url)
            Using response As WebResponse = request.GetResponse()
                Dim total As Integer = CInt(Math.Min(response.ContentLength, Integer.MaxValue))
                Using input As Stream = response.GetResponseStream(), data As New MemoryStream
                    Dim buffer(8191) As Byte
                    Dim n As Integer = input.Read(buffer, 0, buffer.Length)
                    While n > 0
                        data.Write(buffer, 0, n)
                        If progress IsNot Nothing Then progress(CInt(data.Length), total)
                        n = input.Read(buffer, 0, buffer.Length)
                    End While
                    Return data.ToArray()
                End Using
            End Using
        End Function
    End Class
End Namespace
