''' <summary>
''' Draws a ribbon group's title itself instead of through its label. The text is stored here and
''' the label is blanked. On each Paint the text is drawn in black in a 15-pixel strip at the top,
''' with ending words replaced by an ellipsis. When IsContainer is set, an image is also drawn near
''' the right edge. Setting either property invalidates the group so it repaints.
''' </summary>
Public Class ClassRibbonGroupTitle
    Private WithEvents m_item As Elegant.Ui.RibbonGroup
    Private m_img As System.Drawing.Image = Nothing
    Private m_label As Elegant.Ui.Label = Nothing
    Private m_isContainer As Boolean = False
    Private m_text As String = ""
    Public Property IsContainer As Boolean
        Get
            Return m_isContainer
        End Get
        Set(value As Boolean)
            m_isContainer = value
            m_item.Invalidate()
        End Set
    End Property
    Public Property Text As String
        Get
            Return m_text
        End Get
        Set(value As String)
            m_text = value
            m_item.Invalidate()
            m_label.Text = ""
        End Set
    End Property
    Public Sub New(ByVal item As Elegant.Ui.RibbonGroup, ByVal lbl As Elegant.Ui.Label, ByVal img As System.Drawing.Image)
        Me.m_item = item
        Me.m_label = lbl
        Me.m_img = img
        m_item.Invalidate()

    End Sub

    Private Sub m_item_Paint(sender As Object, e As PaintEventArgs) Handles m_item.Paint
        ' With no text nothing is drawn, and the label keeps its own text.
        If m_text = "" Then Exit Sub
        m_label.Text = ""
        Dim format As New StringFormat()
        format.Trimming = StringTrimming.EllipsisWord
        ' The 18 pixels left at the right keep the text clear of the container image.
        e.Graphics.DrawString(m_text, m_label.Font, Brushes.Black, New Rectangle(3, 3, m_item.Width - 18, 15), format)

        If Me.m_isContainer = True Then
            Dim width As Integer = CInt(e.Graphics.MeasureString(CStr(m_item.Tag), m_item.Font).Width)
            If width > m_item.Width - 20 Then
                width = m_item.Width - 20
            End If
            ' The image's right edge sits 7 pixels in from the group's right edge, 4 pixels from
            ' the top.
            e.Graphics.DrawImage(m_img, m_item.Width - 7 - m_img.Width, 4)
        End If
    End Sub

End Class
