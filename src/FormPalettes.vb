''' <summary>
''' Edits the mask colours of the document's palette (the ten colours the palette gallery applies
''' with SetMaskColorAt). OK pushes a palette undo, writes the changed colours, regenerates the
''' elements and refreshes the element tree and panels; the caller then refreshes the gallery.
''' </summary>
Public Class FormPalettes

    ''' <summary>
    ''' Caps the list at ten entries even when GetNMaskColor reports more, so palette entries from
    ''' index 10 on are never shown or written.
    ''' </summary>
    Private Const MAX_COLORS As Integer = 10

    ''' <summary>
    ''' One palette entry as read in New. The r, g, b, t and colorName fields are Objects because
    ''' they are passed by reference to GetMaskColorAt, which receives their values. t and colorName
    ''' are later passed back unchanged to SetMaskColorAt.
    ''' </summary>
    Private Class PaletteColor
        Public index As Integer
        Public r As Object
        Public g As Object
        Public b As Object
        Public t As Object
        Public colorName As Object
        ''' <summary>
        ''' Set only by butChange_Click. butOK_Click writes back only the entries where this is
        ''' True.
        ''' </summary>
        Public changed As Boolean = False

        Public Function GetColor() As Color
            ' Builds an opaque colour from the three channels; a value outside 0 to 255 would make
            ' Color.FromArgb throw.
            Return Color.FromArgb(CInt(r), CInt(g), CInt(b))
        End Function

        Public Overrides Function ToString() As String
            Dim name As String = ""
            If colorName IsNot Nothing Then name = CStr(colorName)
            ' An entry with no name is labelled by its one-based position; for example, index 2 is
            ' shown as "Colour 3".
            If name = "" Then name = "Colour " & (index + 1)
            Return name
        End Function
    End Class

    Private m_app As FormApp
    Private m_kernel As LMHypKernelWrp10.CLMKernel
    Private m_listElements As FormListElements

    Public Sub New(ByVal app As FormApp, ByVal kernel As LMHypKernelWrp10.CLMKernel, ByVal listElements As FormListElements)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_app = app
        m_kernel = kernel
        m_listElements = listElements

        Dim n As Integer = Math.Min(MAX_COLORS, m_kernel.GetNMaskColor())
        For i As Integer = 0 To n - 1
            Dim pc As New PaletteColor
            pc.index = i
            m_kernel.GetMaskColorAt(i, pc.r, pc.g, pc.b, pc.t, pc.colorName)
            ListColors.Items.Add(pc)
        Next
        ' Selects the first entry so that Change works without a click in the list. Change stays
        ' disabled when the kernel reports no colours.
        If ListColors.Items.Count > 0 Then ListColors.SelectedIndex = 0
        butChange.Enabled = ListColors.Items.Count > 0
    End Sub

    Private Sub ListColors_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListColors.DrawItem
        e.DrawBackground()
        ' An empty list still sends one DrawItem with Index -1, so only the background is painted.
        If e.Index < 0 Then Exit Sub
        Dim pc As PaletteColor = CType(ListColors.Items(e.Index), PaletteColor)
        ' The swatch is 36 pixels wide and inset 3 pixels from the top and bottom. For example, an
        ' item 20 pixels high gets a swatch 14 pixels high. The label starts at X + 48, past the
        ' swatch.
        Dim swatch As New Rectangle(e.Bounds.X + 4, e.Bounds.Y + 3, 36, e.Bounds.Height - 6)
        Using br As New SolidBrush(pc.GetColor())
            e.Graphics.FillRectangle(br, swatch)
        End Using
        e.Graphics.DrawRectangle(Pens.Black, swatch)
        Dim text As String = pc.ToString() & "   (" & pc.r & ", " & pc.g & ", " & pc.b & ")"
        Using br As New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(text, e.Font, br, e.Bounds.X + 48, e.Bounds.Y + (e.Bounds.Height - e.Font.Height) / 2)
        End Using
        e.DrawFocusRectangle()
    End Sub

    Private Sub butChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butChange.Click
        If ListColors.SelectedIndex < 0 Then Exit Sub
        Dim pc As PaletteColor = CType(ListColors.SelectedItem, PaletteColor)
        ColorDialog1.Color = pc.GetColor()
        If ColorDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        pc.r = CInt(ColorDialog1.Color.R)
        pc.g = CInt(ColorDialog1.Color.G)
        pc.b = CInt(ColorDialog1.Color.B)
        pc.changed = True
        ' The list is owner-drawn, so it must be repainted to show the new swatch and RGB text.
        ListColors.Invalidate()
    End Sub

    Private Sub ListColors_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListColors.DoubleClick
        ' The click handler ignores its arguments, so Nothing is passed.
        butChange_Click(Nothing, Nothing)
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim anyChange As Boolean = False
        For Each pc As PaletteColor In ListColors.Items
            If pc.changed Then anyChange = True
        Next
        ' When nothing was changed, the form returns Cancel without pushing an undo or
        ' regenerating.
        If Not anyChange Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        ' As in FormApp.GalleryPaletteClick: undo first, then the colours, then one regeneration.
        m_kernel.PushUndoPalette(False)
        For Each pc As PaletteColor In ListColors.Items
            If pc.changed Then
                m_kernel.SetMaskColorAt(pc.index, pc.r, pc.g, pc.b, pc.t, pc.colorName)
            End If
        Next
        ' The elements are regenerated once, after every changed colour has been set.
        m_kernel.RegenerateObjects()

        ' The tree and the element panel are refreshed only when their owners were given.
        If m_listElements IsNot Nothing Then
            m_listElements.UcObjectTree1.ReloadAll()
        End If
        If m_app IsNot Nothing AndAlso m_app.m_UcElement IsNot Nothing Then
            m_app.m_UcElement.TabControl1_Reset()
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
