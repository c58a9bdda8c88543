Imports System.IO
Imports System.Net

''' <summary>
''' Small synchronous HTTP helpers.
''' </summary>
Public Class WebRequestHelper

    Private Const TIMEOUT_MS As Integer = 15000

    ''' <summary>
    ''' GET on the address; returns the response body as text, or "" when the server cannot be
    ''' reached or answers with an error status.
    ''' </summary>
    Public Shared Function GetRequest(ByVal uri As String) As String
        Try
            Dim request As HttpWebRequest = CType(WebRequest.Create(uri), HttpWebRequest)
            request.Method = "GET"
            request.Timeout = TIMEOUT_MS
            request.ReadWriteTimeout = TIMEOUT_MS
            Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                Using reader As New StreamReader(response.GetResponseStream(), System.Text.Encoding.UTF8)
                    Return reader.ReadToEnd()
                End Using
            End Using
        Catch ex As WebException
            Return ""
        Catch ex As UriFormatException
            Return ""
        End Try
    End Function

End Class
