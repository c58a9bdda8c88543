''' <summary>
''' Progress window for a copy loop that runs on the UI thread: the caller pushes each file name,
''' which is stored, repainted and pumped through DoEvents so the window redraws and a Cancel click
''' is handled mid-loop. The caller then polls UserCancelled, and the panel paints the name on one
''' line, shortening long paths with an ellipsis.
''' </summary>
Public Class XCopyProgress

    Private m_cancel As Boolean = False
    Private m_filename As String = "N/A"

   Public Sub PushFilename(ByVal filename As String)
      m_filename = filename
      panFilename.Invalidate()
      Application.DoEvents()
   End Sub

   Public ReadOnly Property UserCancelled() As Boolean
      Get
         Return m_cancel
      End Get
   End Property

   Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
      m_cancel = True
   End Sub

   Private Sub panFilename_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panFilename.Paint
      Using SF As New StringFormat(StringFormatFlags.NoWrap), textBrush As New SolidBrush(Label1.ForeColor)
      SF.Trimming = StringTrimming.EllipsisPath
      e.Graphics.DrawString(m_filename,Label1.Font, _
                            textBrush, _
                            New RectangleF(0, 0, panFilename.Width, panFilename.Height), _
                            SF)
      End Using
   End Sub
End Class
