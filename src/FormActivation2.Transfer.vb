Imports System.ComponentModel
Imports System.IO

Partial Class FormActivation2

    ''' <summary>
    ''' Runs on the BackgroundWorker started by TransferDemoAccount after a successful registration:
    ''' tells the activation server that the trial of this computer (its machine code and batch) is
    ''' now a registered licence. The answer is not used and any failure is ignored, since the
    ''' licence itself is already set.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Try
            Dim postData As String = "action=transferdemo" & _
                "&idmachine=" & Uri.EscapeDataString(m_lic.GetCode()) & _
                "&batch=" & Uri.EscapeDataString(CStr(m_lic.GetBatchNumber()))
            Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)

            Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://activation.vendor.example/secure/activation/lmzactivation.asp")
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = bytes.Length
            request.Timeout = 30000
            Using s As Stream = request.GetRequestStream()
                s.Write(bytes, 0, bytes.Length)
            End Using
            Using response As System.Net.WebResponse = request.GetResponse()
                Using reader As New StreamReader(response.GetResponseStream())
                    e.Result = reader.ReadToEnd()
                End Using
            End Using
        Catch
            e.Result = Nothing
        End Try
    End Sub

End Class
