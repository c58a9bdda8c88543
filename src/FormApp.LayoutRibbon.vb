' Handles the layout commands of the main form's ribbon: parent, content and relative alignment,
' margins, padding, width, height, full width and auto height, plus nesting mode and the pressed
' state of the insert-object buttons, with a few small helper types beside them. Most handlers
' follow one path. They stop when m_updatetoolbar is set, take the active MDI child as a
' FormDocument, require its kernel and a passing isjQueryMobileVersion check, and read the
' selected element names. For each name they fetch the object, push it for undo, change properties
' and call ReflectSizeChange. After the loop they call PlaceFloatingBoxs and close the undo mark
' opened before it, while a matching m_InEvent flag stays raised during the change and is lowered
' at the end.
Imports System.Runtime.InteropServices
Imports LMWebCreatorTxtRes10
Imports LMWebCreatorKernelRes10
Imports LMWebCreatorPageRes10
Imports System.Drawing.Imaging


Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mouse fields in the order of the Win32 MOUSEINPUT structure; the constructor fills only
    ''' MouseData and MouseEventFlags, so X, Y, Time and ExtraInfo keep their default of 0.
    ''' </summary>
    Private Structure usMouseInput
        Public X As Integer
        Public Y As Integer
        Public MouseData As Integer
        Public MouseEventFlags As Integer
        Public Time As Integer
        Public ExtraInfo As Integer
        Public Sub New(ByVal mouseDataValue As Integer, ByVal mouseEventFlagsValue As Integer)
            Me.MouseData = mouseDataValue
            Me.MouseEventFlags = mouseEventFlagsValue
        End Sub
    End Structure

    ''' <summary>
    ''' Pairs an input type code with a usMouseInput, following the type-plus-payload shape of the
    ''' Win32 INPUT record used by SendInput; the constructor always sets the type to INPUT_MOUSE.
    ''' </summary>
    Private Structure usSendInputInfo_MouseEvent

        Public InputTypeCode As Integer

        Public MouseInput As usMouseInput

        Sub New(ByVal mouseInputValue As usMouseInput)
            InputTypeCode = INPUT_MOUSE

            MouseInput = mouseInputValue

        End Sub

    End Structure

    Partial Public Class pm
        Implements Elegant.Ui.IComboBoxPaintManager

        ''' <summary>
        ''' Every member of pm forwards to this wrapped manager, so pm paints exactly as the object
        ''' given to the constructor does.
        ''' </summary>
        Private m_base As Elegant.Ui.IComboBoxPaintManager
        Private disposedValue As Boolean = False

        ''' <summary>
        ''' Takes the manager to wrap; if Nothing is passed, every later member call fails with a
        ''' null reference.
        ''' </summary>
        Public Sub New(ByVal base As Elegant.Ui.IComboBoxPaintManager)
            MyBase.New()
            m_base = base
        End Sub


        Public Function GetDropDownPopupColumnsHeaderGlyph(comboBox As Elegant.Ui.ComboBoxDropDownColumnsHeader) As Elegant.Ui.Glyph Implements Elegant.Ui.IComboBoxPaintManager.GetDropDownPopupColumnsHeaderGlyph
            Return m_base.GetDropDownPopupColumnsHeaderGlyph(comboBox)
        End Function

        Public Function GetDropDownButtonWidth(comboBox As Elegant.Ui.ComboBox) As Integer Implements Elegant.Ui.IComboBoxPaintManager.GetDropDownButtonWidth
            Return m_base.GetDropDownButtonWidth(comboBox)
        End Function

        Public Function GetDropDownPopupItemSelectionGlyph(comboBox As Elegant.Ui.ComboBoxDropDownListItem) As Elegant.Ui.Glyph Implements Elegant.Ui.IComboBoxPaintManager.GetDropDownPopupItemSelectionGlyph
            Return m_base.GetDropDownPopupItemSelectionGlyph(comboBox)
        End Function

        Public Sub PaintDropDownButton(dropDown As Elegant.Ui.DropDown, e As System.Windows.Forms.PaintEventArgs) Implements Elegant.Ui.IComboBoxPaintManager.PaintDropDownButton
            m_base.PaintDropDownButton(dropDown, e)
        End Sub

        ''' <summary>
        ''' The IControlPaintManager members reach m_base through DirectCast, so the wrapped object
        ''' must also implement IControlPaintManager or these calls throw InvalidCastException.
        ''' </summary>
        Public Function GetPadding(control As System.Windows.Forms.Control) As System.Windows.Forms.Padding Implements Elegant.Ui.IControlPaintManager.GetPadding
            Return DirectCast(m_base, Elegant.Ui.IControlPaintManager).GetPadding(control)
        End Function
        Public Function GetTextColor(control As System.Windows.Forms.Control) As System.Drawing.Color Implements Elegant.Ui.IControlPaintManager.GetTextColor
            Return DirectCast(m_base, Elegant.Ui.IControlPaintManager).GetTextColor(control)
        End Function
        Public Function ModifyTextFont(control As System.Windows.Forms.Control, originalFont As System.Drawing.Font, ByRef modifiedFont As Elegant.Ui.NativeFont) As Boolean Implements Elegant.Ui.IControlPaintManager.ModifyTextFont
            Return DirectCast(m_base, Elegant.Ui.IControlPaintManager).ModifyTextFont(control, originalFont, modifiedFont)
        End Function

    End Class

    ''' <summary>
    ''' Holds three byte components and a display name; ToString returns only the name, so controls
    ''' that list items by their string form show colorName.
    ''' </summary>
    Public Class TextColor
        Public r As Byte
        Public g As Byte
        Public b As Byte
        Public colorName As String
        Public Overrides Function ToString() As String
            Return colorName
        End Function
        Public Sub New(ByVal pr As Byte, ByVal pg As Byte, ByVal pb As Byte, ByVal pname As String)
            r = pr
            g = pg
            b = pb
            colorName = pname
        End Sub
    End Class


    ''' <summary>
    ''' Applies an alignment code to the parent of each selected element through
    ''' SetContentAlignment, using the parent-alignment button codes: 0 none, 1 left, 2 center, 3
    ''' right. A parent shared by several selected elements is set once per selected child, each
    ''' time with the same value.
    ''' </summary>
    Private Sub UpdateParentAlignment(ByVal position As Integer)

        ' While m_updatetoolbar is True the click is ignored, so ribbon state written under that
        ' flag does not change the document.
        If m_updatetoolbar = True Then Exit Sub

        Dim fdoc As FormDocument = Me.ActiveMdiChild
        If fdoc.m_kernel Is Nothing = True Then
            Return
        End If

        ' These layout commands act only when the kernel's isjQueryMobileVersion check passes;
        ' otherwise the click does nothing.
        If (fdoc.m_kernel.isjQueryMobileVersion() = False) Then
            Return
        End If

        ' Raised before the selection is read and lowered on both exits below.
        m_InEventParentAlignmentToolbar = True

        Dim elesel() As String
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim parentObj As LMHypKernelWrp10.CLMObject
        Dim fullname As String
        fdoc.m_kernel.GetListNameSelect(elesel)

        ' A Nothing list ends the method, and the flag raised above is lowered before leaving.
        If (elesel Is Nothing = True) Then
            m_InEventParentAlignmentToolbar = False
            Return
        End If

        fdoc.m_kernel.UndoPropertyMarkBegin(False)

        For Each fullname In elesel
            fdoc.m_kernel.GetObjectFromName(fullname, obj)
            ' Elements with no parent are skipped, so top-level elements leave nothing to align.
            parentObj = obj.GetParentObject()
            If parentObj Is Nothing = False Then
                SetContentAlignment(parentObj, position)
            End If
        Next
        fdoc.m_kernel.UndoPropertyMarkEnd(False)

        m_InEventParentAlignmentToolbar = False

    End Sub

    ''' <summary>
    ''' Applies a float, dock or line-break choice to every selected element. The codes are 0
    ''' undock, 1 float left, 2 float right, 3 dock value 1, 4 dock value 2, and 5 line break, which
    ''' sets clear from the button state. Fields that a code does not name keep the element's
    ''' current values.
    ''' </summary>
    Private Sub UpdateRelativeAlignment(ByVal position As Integer)

        If m_updatetoolbar = True Then Exit Sub

        Dim fdoc As FormDocument = Me.ActiveMdiChild
        If fdoc.m_kernel Is Nothing = True Then
            Return
        End If

        If (fdoc.m_kernel.isjQueryMobileVersion() = False) Then
            Return
        End If

        Dim elesel() As String
        Dim eleAllNeedRelativeAlmt As Boolean
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim fullname As String
        fdoc.m_kernel.GetListNameSelect(elesel)

        If (elesel Is Nothing = True) Then
            Return
        End If

        ' All or nothing: if any selected element reports NeedRelativeAlignmentToolbar = 0, no
        ' element is changed and no undo mark is opened.
        eleAllNeedRelativeAlmt = True

        For Each fullname In elesel
            fdoc.m_kernel.GetObjectFromName(fullname, obj)
            If obj.NeedRelativeAlignmentToolbar = 0 Then
                eleAllNeedRelativeAlmt = False
                Exit For
            End If
        Next

        If eleAllNeedRelativeAlmt = False Then
            Exit Sub
        End If

        ' Both the relative-alignment and docking flags are raised, because this method can change
        ' floating and DockInParent together.
        m_InEventRelativeAlignmentToolbar = True
        m_InEventDockingToolbar = True

        fdoc.m_kernel.UndoPropertyMarkBegin(False)

        Dim clear As Integer
        Dim floatValue As FLOAT
        Dim docking As Integer
        Dim parentObj As LMHypKernelWrp10.CLMObject
        Dim siblingName() As String
        Dim siblingObj As LMHypKernelWrp10.CLMObject
        Dim i As Integer

        For Each fullname In elesel
            fdoc.m_kernel.GetObjectFromName(fullname, obj)
            ' Pushed before any field changes, so the undo entry holds the prior state; the
            ' current float, dock and clear values are the starting point for the change.
            fdoc.m_kernel.PushUndoModifyObject(obj, True)
            floatValue = obj.floating
            docking = obj.DockInParent
            clear = obj.clear

            Select Case position

                Case 0
                    docking = 0
                Case 1
                    floatValue = FLOAT.LEFT
                Case 2
                    floatValue = FLOAT.RIGHT
                Case 3
                    docking = 1
                Case 4
                    docking = 2
                Case 5
                    ' Pressed is read after the click has toggled it: 3 when the button is down, 0
                    ' when it is up.
                    If ribRelativeAlignmentLineBreak.Pressed = True Then
                        clear = 3
                    Else
                        clear = 0
                    End If

            End Select

            If position = 1 Or position = 2 Then
                parentObj = obj.GetParentObject
                parentObj.IsChildsAlign = 0
            End If

            ' Docking overrides any float choice: float is forced to LEFT, IsFullWidth is set to
            ' -1 and all margins are zeroed. Because docking starts from the element's current
            ' DockInParent, an element already docked at 2 that receives code 2 (float right)
            ' still ends with float LEFT.
            If docking <> 0 Then
                floatValue = FLOAT.LEFT
                obj.IsFullWidth = -1
                obj.margin = 0
                obj.margin_bottom = 0
                obj.margin_left = 0
                obj.margin_right = 0
                obj.margin_top = 0
                parentObj = obj.GetParentObject
                ' Clears the same dock value from every child of the parent, the element itself
                ' included. For example, with sibling A docked at 1, clicking code 3 on B leaves A
                ' at 0 and B at 1, so no other child shares B's dock value.
                parentObj.GetChildsName(siblingName)
                For i = 0 To UBound(siblingName)
                    fdoc.m_kernel.GetObjectFromName(siblingName(i), siblingObj)
                    If siblingObj Is Nothing = False And siblingObj.DockInParent = docking Then
                        fdoc.m_kernel.PushUndoModifyObject(siblingObj, True)
                        siblingObj.DockInParent = 0
                    End If
                Next
            End If

            ' These are written only after the sibling pass, which restores the element's own
            ' DockInParent that the pass may have cleared.
            obj.floating = floatValue
            obj.DockInParent = docking
            obj.clear = clear

            fdoc.m_kernel.ReflectSizeChange(obj.objectname)

        Next

        ' Floating boxes are placed once for the whole selection, and only then is the undo mark
        ' closed.
        fdoc.m_kernel.PlaceFloatingBoxs()
        fdoc.m_kernel.UndoPropertyMarkEnd(False)

        m_InEventRelativeAlignmentToolbar = False
        m_InEventDockingToolbar = False

    End Sub

    ''' <summary>
    ''' Sets one margin side to value on each selected element whose NeedMarginToolbar is nonzero;
    ''' other elements are skipped without notice. An exception from the setters or the layout calls
    ''' is swallowed for that element, and the loop goes on.
    ''' </summary>
    Private Sub UpdateMargin(ByVal marginType As MARGIN_TYPE, ByVal value As Integer)
        If m_updatetoolbar = True Then Exit Sub

        Dim fdoc As FormDocument = Me.ActiveMdiChild
        If fdoc.m_kernel Is Nothing = True Then
            Return
        End If

        If (fdoc.m_kernel.isjQueryMobileVersion() = False) Then
            Return
        End If

        Dim elesel() As String
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim fullname As String
        fdoc.m_kernel.GetListNameSelect(elesel)

        If (elesel Is Nothing = True) Then
            Return
        End If
        fdoc.m_kernel.UndoPropertyMarkBegin(False)

        For Each fullname In elesel
            fdoc.m_kernel.GetObjectFromName(fullname, obj)
            If obj.NeedMarginToolbar = 0 Then
                Continue For
            End If
            ' Raised only once an eligible element is found; it is lowered after the loop.
            m_InEventMarginToolbar = True
            fdoc.m_kernel.PushUndoModifyObject(obj, True)

            Try
                Select Case marginType
                    Case MARGIN_TYPE.LEFT
                        obj.margin_left = value
                    Case MARGIN_TYPE.RIGHT
                        obj.margin_right = value
                    Case MARGIN_TYPE.TOP
                        obj.margin_top = value
                    Case MARGIN_TYPE.BOTTOM
                        obj.margin_bottom = value
                End Select

                fdoc.m_kernel.ReflectSizeChange(obj.objectname)
                If obj.floating <> 0 Then
                    ' A late-bound call through Object, resolved at run time on the element; it
                    ' repositions floating elements before the whole-document pass below.
                    CObj(obj).PlaceFloatingBoxs()
                End If

            Catch ex As System.Exception
            End Try
            ' Repeated outside the Try so the kernel reflects the element's size even when a
            ' setter or the call above threw.
            fdoc.m_kernel.ReflectSizeChange(obj.objectname)

        Next

        fdoc.m_kernel.PlaceFloatingBoxs()

        fdoc.m_kernel.UndoPropertyMarkEnd(False)

        m_InEventMarginToolbar = False

    End Sub

    ''' <summary>
    ''' Follows the same flow as UpdateMargin for the padding sides, gated by NeedPaddingToolbar,
    ''' except that the in-event flag is raised once before the loop rather than per element.
    ''' </summary>
    Private Sub UpdatePadding(ByVal paddingType As PADDING_TYPE, ByVal value As Integer)

        If m_updatetoolbar = True Then Exit Sub

        Dim fdoc As FormDocument = Me.ActiveMdiChild
        If fdoc.m_kernel Is Nothing = True Then
            Return
        End If

        If (fdoc.m_kernel.isjQueryMobileVersion() = False) Then
            Return
        End If

        Dim elesel() As String
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim fullname As String
        fdoc.m_kernel.GetListNameSelect(elesel)

        If (elesel Is Nothing = True) Then
            Return
        End If

        fdoc.m_kernel.UndoPropertyMarkBegin(False)

        m_InEventPaddingToolbar = True

        For Each fullname In elesel
            fdoc.m_kernel.GetObjectFromName(fullname, obj)
            If obj.NeedPaddingToolbar = 0 Then
                Continue For
            End If
            fdoc.m_kernel.PushUndoModifyObject(obj, True)
            Try
                Select Case paddingType
                    Case PADDING_TYPE.LEFT
                        obj.padding_left = value
                    Case PADDING_TYPE.RIGHT
                        obj.padding_right = value
                    Case PADDING_TYPE.TOP
                        obj.padding_top = value
                    Case PADDING_TYPE.BOTTOM
                        obj.padding_bottom = value
                End Select

                fdoc.m_kernel.ReflectSizeChange(obj.objectname)
                If obj.floating <> 0 Then
                    CObj(obj).PlaceFloatingBoxs()
                End If

            Catch ex As System.Exception
            End Try
            fdoc.m_kernel.ReflectSizeChange(obj.objectname)

        Next

        fdoc.m_kernel.PlaceFloatingBoxs()

        fdoc.m_kernel.UndoPropertyMarkEnd(False)

        m_InEventPaddingToolbar = False

    End Sub

    ''' <summary>
    ''' Content alignment codes are 1 left, 2 center, 3 right and 0 none; UpdateContentAlignment
    ''' applies them.
    ''' </summary>
    Private Sub ribContentAlignmentLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribContentAlignmentLeft.Click
        UpdateContentAlignment(1)
    End Sub

    Private Sub ribContentAlignmentCenter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribContentAlignmentCenter.Click
        UpdateContentAlignment(2)
    End Sub

    Private Sub ribContentAlignmentRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribContentAlignmentRight.Click
        UpdateContentAlignment(3)
    End Sub

    Private Sub ribContentAlignmentNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribContentAlignmentNone.Click
        UpdateContentAlignment(0)
    End Sub

    ''' <summary>
    ''' Each relative-alignment button passes its code, 0 to 5, to UpdateRelativeAlignment; the
    ''' meaning of each code is given there.
    ''' </summary>
    Private Sub ribRelativeAlignmentNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentNone.Click
        UpdateRelativeAlignment(0)
    End Sub

    Private Sub ribRelativeAlignmentLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentLeft.Click
        UpdateRelativeAlignment(1)
    End Sub

    Private Sub ribRelativeAlignmentRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentRight.Click
        UpdateRelativeAlignment(2)
    End Sub

    Private Sub ribRelativeAlignmentTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentTop.Click
        UpdateRelativeAlignment(3)
    End Sub

    Private Sub ribRelativeAlignmentBottom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentBottom.Click
        UpdateRelativeAlignment(4)
    End Sub

    Private Sub ribRelativeAlignmentLineBreak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentLineBreak.Click
        UpdateRelativeAlignment(5)
    End Sub

    ''' <summary>
    ''' The sender is the spin control, and its value is passed as the new left margin; the other
    ''' margin and padding handlers below differ only in the side and the target method.
    ''' </summary>
    Private Sub ribMarginLeft_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribMarginLeft.ValueChanged

        Dim ctrl As Elegant.Ui.NumericUpDown = sender
        UpdateMargin(MARGIN_TYPE.LEFT, ctrl.Value)

    End Sub

    Private Sub ribMarginRight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribMarginRight.ValueChanged

        Dim ctrl As Elegant.Ui.NumericUpDown = sender
        UpdateMargin(MARGIN_TYPE.RIGHT, ctrl.Value)

    End Sub

    Private Sub ribMarginTop_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribMarginTop.ValueChanged

        Dim ctrl As Elegant.Ui.NumericUpDown = sender
        UpdateMargin(MARGIN_TYPE.TOP, ctrl.Value)

    End Sub

    Private Sub ribMarginBottom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribMarginBottom.ValueChanged

        Dim ctrl As Elegant.Ui.NumericUpDown = sender
        UpdateMargin(MARGIN_TYPE.BOTTOM, ctrl.Value)

    End Sub

    Private Sub ribPaddingLeft_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribPaddingLeft.ValueChanged

        Dim ctrl As Elegant.Ui.NumericUpDown = sender
        UpdatePadding(PADDING_TYPE.LEFT, ctrl.Value)

    End Sub

    Private Sub ribPaddingRight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribPaddingRight.ValueChanged

        Dim ctrl As Elegant.Ui.NumericUpDown = sender
        UpdatePadding(PADDING_TYPE.RIGHT, ctrl.Value)

    End Sub

    Private Sub ribPaddingTop_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribPaddingTop.ValueChanged

        Dim ctrl As Elegant.Ui.NumericUpDown = sender
        UpdatePadding(PADDING_TYPE.TOP, ctrl.Value)

    End Sub

    Private Sub ribPaddingBottom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribPaddingBottom.ValueChanged

        Dim ctrl As Elegant.Ui.NumericUpDown = sender
        UpdatePadding(PADDING_TYPE.BOTTOM, ctrl.Value)

    End Sub

    ''' <summary>
    ''' Parent alignment codes mirror the content alignment codes: 0 none, 1 left, 2 center, 3
    ''' right.
    ''' </summary>
    Private Sub ribParentAlignmentNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribParentAlignmentNone.Click
        UpdateParentAlignment(0)
    End Sub

    Private Sub ribParentAlignmentLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribParentAlignmentLeft.Click
        UpdateParentAlignment(1)
    End Sub

    Private Sub ribParentAlignmentCenter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribParentAlignmentCenter.Click
        UpdateParentAlignment(2)
    End Sub

    Private Sub ribParentAlignmentRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribParentAlignmentRight.Click
        UpdateParentAlignment(3)
    End Sub

    ''' <summary>
    ''' Centers the selection within its parent by calling UpdateParentAlignment(2). Unless the user
    ''' has opted out in the registry, a confirmation dialog comes first when some selected element
    ''' has siblings. Nothing is changed when the click leaves the button released.
    ''' </summary>
    Private Sub ribRelativeAlignmentCenter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribRelativeAlignmentCenter.Click
        If ribRelativeAlignmentCenter.Pressed = True Then
            Dim fdoc As FormDocument = Me.ActiveMdiChild
            If fdoc.m_kernel Is Nothing = True Then
                Return
            End If

            m_InEventRelativeAlignmentToolbar = True
            Dim reg As Microsoft.Win32.RegistryKey
            Dim base As String
            Dim showDykCentering As Integer = 0
            'read showDykCentering
            fdoc.m_kernel.GetRegKeyBase(base)
            ' The opt-out value is read from the kernel's registry base plus Environnement under
            ' HKEY_CURRENT_USER, and the key is opened read-only.
            base += "Environnement"
            reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(base, False)
            If reg Is Nothing = False Then
                ' A missing value comes back as Nothing and converts to 0, so showing the dialog
                ' is the default.
                showDykCentering = reg.GetValue("NePasAfficherInfoCentering")
                reg.Close()
            End If

            Dim applyCentering As Boolean = True
            If showDykCentering = 0 Then
                Dim elesel() As String
                Dim obj As LMHypKernelWrp10.CLMObject
                Dim fullname As String
                Dim hasMultipleChilds As Boolean
                Dim parentObj As LMHypKernelWrp10.CLMObject
                fdoc.m_kernel.GetListNameSelect(elesel)

                If (elesel Is Nothing = True) Then
                    m_InEventRelativeAlignmentToolbar = False
                    Return
                End If

                hasMultipleChilds = False
                For Each fullname In elesel
                    fdoc.m_kernel.GetObjectFromName(fullname, obj)
                    parentObj = obj.GetParentObject()
                    ' One parent with more than one child is enough to ask; a selection made only
                    ' of only-child elements is centered without asking.
                    If (parentObj Is Nothing = False AndAlso parentObj.ChildCount() > 1) Then
                        hasMultipleChilds = True
                        Exit For
                    End If
                Next

                If hasMultipleChilds = True Then
                    Dim dykCenter As FormDYK_Centering = New FormDYK_Centering(fdoc.m_kernel)
                    ' Centering is applied only when the dialog returns Yes; any other result
                    ' skips it.
                    applyCentering = (dykCenter.ShowDialog(Me) = System.Windows.Forms.DialogResult.Yes)
                    dykCenter.Dispose()
                End If
            End If

            If applyCentering = True Then
                UpdateParentAlignment(2)
            End If

        End If
        ' Reached on every path after the kernel check, including a released button, where the
        ' flag was never raised.
        m_InEventRelativeAlignmentToolbar = False
    End Sub

    ''' <summary>
    ''' Toggles full width on each selected element from the button's pressed state. Pressing stores
    ''' w and h in prev_w and prev_h, moves the element to x 0 and takes the width from GetWH;
    ''' releasing restores w from prev_w. For example, w 120 with a GetWH width of 320 gives x 0, w
    ''' 320 and prev_w 120, and releasing gives w 120 while x stays 0.
    ''' </summary>
    Private Sub ribDimensionsFullWidth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribDimensionsFullWidth.Click
        If m_updatetoolbar = True Then Exit Sub

        Dim fdoc As FormDocument = Me.ActiveMdiChild
        If fdoc.m_kernel Is Nothing = True Then
            Return
        End If

        If (fdoc.m_kernel.isjQueryMobileVersion() = False) Then
            Return
        End If

        Dim elesel() As String
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim fullname As String
        fdoc.m_kernel.GetListNameSelect(elesel)

        If (elesel Is Nothing = True) Then
            Return
        End If

        fdoc.m_kernel.UndoPropertyMarkBegin(False)

        For Each fullname In elesel
            fdoc.m_kernel.GetObjectFromName(fullname, obj)
            m_InEventDimensionsToolbar = True
            fdoc.m_kernel.PushUndoModifyObject(obj, True)
            Dim isfullwidth As Boolean = ribDimensionsFullWidth.Pressed

            ' An error on one element is ignored, and the loop moves on to the next.
            Try
                Dim x, y, w, h As Integer

                If isfullwidth = True Then
                    x = 0
                    y = obj.y
                    ' GetWH also returns a height, which the next line overwrites, so only the
                    ' width is taken from it.
                    fdoc.m_kernel.GetWH(w, h)
                    h = obj.h
                    obj.prev_h = obj.h
                    obj.prev_w = obj.w
                Else
                    x = obj.x
                    y = obj.y
                    w = obj.prev_w
                End If
                obj.IsFullWidth = isfullwidth

                obj.x = x
                obj.y = y
                obj.w = w
                fdoc.m_kernel.ReflectSizeChange(obj.objectname)
            Catch ex As System.Exception
            End Try

        Next

        fdoc.m_kernel.PlaceFloatingBoxs()

        fdoc.m_kernel.UndoPropertyMarkEnd(False)

        m_InEventDimensionsToolbar = False
    End Sub

    ''' <summary>
    ''' Turns the spin value into an element width for each selected element. The first Calcul call
    ''' fills x, y, w and h from the element. The second takes those values with the requested value
    ''' in place of the width and returns the element's w, which is then stored.
    ''' </summary>
    Private Sub ribWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribWidth.ValueChanged
        If m_updatetoolbar = True Then Exit Sub

        Dim fdoc As FormDocument = Me.ActiveMdiChild
        If fdoc.m_kernel Is Nothing = True Then
            Return
        End If

        If (fdoc.m_kernel.isjQueryMobileVersion() = False) Then
            Return
        End If

        Dim elesel() As String
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim fullname As String
        fdoc.m_kernel.GetListNameSelect(elesel)

        If (elesel Is Nothing = True) Then
            Return
        End If

        fdoc.m_kernel.UndoPropertyMarkBegin(False)

        For Each fullname In elesel
            fdoc.m_kernel.GetObjectFromName(fullname, obj)
            m_InEventDimensionsToolbar = True
            fdoc.m_kernel.PushUndoModifyObject(obj, True)
            Dim ctrl As Elegant.Ui.NumericUpDown = sender
            ' Read from the same control on each pass, so every element receives the same
            ' requested width.
            Dim val = ctrl.Value
            Dim x, y, w, h As Integer

            ' Maximized elements keep their width.
            If obj.IsMaximize = True Then Continue For
            Try
                obj.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
                obj.CalculFullSizeToElement(x, y, val, h, x, y, w, h)
                obj.w = w

                fdoc.m_kernel.ReflectSizeChange(obj.objectname)
            Catch ex As System.Exception
                ' On failure an error message is shown and the loop stops, so later elements stay
                ' unchanged, while floating placement and the undo end mark still run.
                MsgBox(CStr(m_ResManString.GetString("RES_GENERAL_BAD_WIDTH")), vbExclamation + vbOKOnly, m_ResManString.GetString("RES_ERROR"))
                Exit For
            End Try
        Next


        fdoc.m_kernel.PlaceFloatingBoxs()

        fdoc.m_kernel.UndoPropertyMarkEnd(False)

        m_InEventDimensionsToolbar = False

    End Sub

    ''' <summary>
    ''' The height counterpart of ribWidth_ValueChanged: the requested value replaces h between the
    ''' two Calcul calls, and the result is stored in obj.h.
    ''' </summary>
    Private Sub ribHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribHeight.ValueChanged
        If m_updatetoolbar = True Then Exit Sub

        Dim fdoc As FormDocument = Me.ActiveMdiChild
        If fdoc.m_kernel Is Nothing = True Then
            Return
        End If

        If (fdoc.m_kernel.isjQueryMobileVersion() = False) Then
            Return
        End If

        Dim elesel() As String
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim fullname As String
        fdoc.m_kernel.GetListNameSelect(elesel)

        If (elesel Is Nothing = True) Then
            Return
        End If

        fdoc.m_kernel.UndoPropertyMarkBegin(False)

        For Each fullname In elesel
            fdoc.m_kernel.GetObjectFromName(fullname, obj)
            m_InEventDimensionsToolbar = True
            fdoc.m_kernel.PushUndoModifyObject(obj, True)
            Dim ctrl As Elegant.Ui.NumericUpDown = sender
            Dim val = ctrl.Value
            Dim x, y, w, h As Integer

            If obj.IsMaximize = True Then Continue For
            Try
                obj.CalculElementToFullSize(0, 0, 0, 0, x, y, w, h)
                obj.CalculFullSizeToElement(x, y, w, val, x, y, w, h)
                obj.h = h
                fdoc.m_kernel.ReflectSizeChange(obj.objectname)
                ' Floating elements also trigger PlaceFloatingBoxs inside the loop, before the
                ' final pass after it.
                If (obj.floating <> 0) Then
                    fdoc.m_kernel.PlaceFloatingBoxs()
                End If
            Catch ex As System.Exception
                ' As with width, the first failure shows a message and ends the loop for the
                ' remaining elements.
                MsgBox(CStr(m_ResManString.GetString("RES_GENERAL_BAD_HEIGHT")), vbExclamation + vbOKOnly, m_ResManString.GetString("RES_ERROR"))
                Exit For
            End Try
        Next

        fdoc.m_kernel.PlaceFloatingBoxs()

        fdoc.m_kernel.UndoPropertyMarkEnd(False)
        m_InEventDimensionsToolbar = False
    End Sub

    ''' <summary>
    ''' Sets autoheight from the button's pressed state on every selected element, then reflects it
    ''' as both a property change and a size change.
    ''' </summary>
    Private Sub ribDimensionsAutoHeight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribDimensionsAutoHeight.Click
        If m_updatetoolbar = True Then Exit Sub

        Dim fdoc As FormDocument = Me.ActiveMdiChild
        If fdoc.m_kernel Is Nothing = True Then
            Return
        End If

        If (fdoc.m_kernel.isjQueryMobileVersion() = False) Then
            Return
        End If

        Dim elesel() As String
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim fullname As String
        fdoc.m_kernel.GetListNameSelect(elesel)

        If (elesel Is Nothing = True) Then
            Return
        End If

        fdoc.m_kernel.UndoPropertyMarkBegin(False)


        For Each fullname In elesel
            fdoc.m_kernel.GetObjectFromName(fullname, obj)
            m_InEventDimensionsToolbar = True
            fdoc.m_kernel.PushUndoModifyObject(obj, True)
            Dim autoheight As Boolean = ribDimensionsAutoHeight.Pressed

            Try
                obj.autoheight = autoheight
                fdoc.m_kernel.ReflectPropertyChange(obj.objectname)
                fdoc.m_kernel.ReflectSizeChange(obj.objectname)

            Catch ex As System.Exception
            End Try
        Next

        fdoc.m_kernel.PlaceFloatingBoxs()

        fdoc.m_kernel.UndoPropertyMarkEnd(False)

        m_InEventDimensionsToolbar = False
    End Sub

    ''' <summary>
    ''' Moves the selection into its enclosing container through the document; unlike the other
    ''' handlers, it checks only that an MDI child exists, not its kernel or the version.
    ''' </summary>
    Private Sub ribSelectAddToParent_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribSelectAddToParent.ButtonClick

        If m_updatetoolbar = True Then Exit Sub

        Dim fdoc As FormDocument = Me.ActiveMdiChild
        If fdoc Is Nothing Then Exit Sub

        fdoc.AddSelectionToHigherContainerElement()


    End Sub

    ''' <summary>
    ''' Mirrors the nesting-mode button into the preference, saves it and pushes it to the kernel of
    ''' every open MDI child, so all open documents switch together. Nothing happens until
    ''' m_preference exists, and m_updatetoolbar is not checked here.
    ''' </summary>
    Private Sub ribSelectionNestingModeActive_PressedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribSelectionNestingModeActive.PressedChanged

        If m_preference Is Nothing Then
            Exit Sub
        End If

        If ribSelectionNestingModeActive.Pressed = True Then
            m_preference.NestingModeActive = True
        Else
            m_preference.NestingModeActive = False
        End If


        m_preference.Save()

        Dim fdoc As FormDocument
        For i = 0 To Me.MdiChildren.Length - 1
            fdoc = Me.MdiChildren(i)
            m_preference.SetKenelPreference(fdoc.m_kernel)
        Next

    End Sub


    ''' <summary>
    ''' A shared MouseDown handler for all the insert-object buttons; it sets m_ribObjMouseDown
    ''' while a mouse button is held on any of them.
    ''' </summary>
    Private Sub ribObjMouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    ribObjPaypal.MouseDown, ribObjNavBar.MouseDown, ribObjListView.MouseDown, ribObjHeader.MouseDown, _
    ribObjFooter.MouseDown, ribObjFormDeprecated.MouseDown, ribObjFormFieldDeprecated.MouseDown, _
    ribObjGalleryDeprecated.MouseDown, ribObjBlogDeprecated.MouseDown, ribObjMenuDeprecated.MouseDown, _
    ribObjDiaporama.MouseDown, ribObjFacebook.MouseDown, ribObjTwitter.MouseDown, ribObjYoutube.MouseDown, _
    ribObjCloudElement.MouseDown, ribObjButtonOld.MouseDown, ribObjCalendarDeprecated.MouseDown, _
    ribObjText.MouseDown, ribObjImage.MouseDown, ribObjButton.MouseDown, ribObjMenu.MouseDown, _
    ribObjPanel.MouseDown, ribObjBox.MouseDown, ribObjLine.MouseDown, ribObjIFrame.MouseDown, _
    ribObjAccordion.MouseDown, ribObjTabCtl.MouseDown, ribObjBlog.MouseDown, ribObjMessage.MouseDown, _
    ribObjGallery.MouseDown, ribObjVideo.MouseDown, ribObjSound.MouseDown, ribObjFlash.MouseDown, _
    ribObjGoogleMap.MouseDown, ribObjWeb.MouseDown, ribObjGoogleTranslate.MouseDown, ribObjForm.MouseDown, _
    ribObjLabel.MouseDown, ribObjPopup.MouseDown
        m_ribObjMouseDown = True
    End Sub

    ''' <summary>
    ''' Clears m_ribObjMouseDown when the mouse is released on any of the same buttons.
    ''' </summary>
    Private Sub ribObjMouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    ribObjPaypal.MouseUp, ribObjNavBar.MouseUp, ribObjListView.MouseUp, ribObjHeader.MouseUp, _
    ribObjFooter.MouseUp, ribObjFormDeprecated.MouseUp, ribObjFormFieldDeprecated.MouseUp, _
    ribObjGalleryDeprecated.MouseUp, ribObjBlogDeprecated.MouseUp, ribObjMenuDeprecated.MouseUp, _
    ribObjDiaporama.MouseUp, ribObjFacebook.MouseUp, ribObjTwitter.MouseUp, ribObjYoutube.MouseUp, _
    ribObjCloudElement.MouseUp, ribObjButtonOld.MouseUp, ribObjCalendarDeprecated.MouseUp, _
    ribObjText.MouseUp, ribObjImage.MouseUp, ribObjButton.MouseUp, ribObjMenu.MouseUp, _
    ribObjPanel.MouseUp, ribObjBox.MouseUp, ribObjLine.MouseUp, ribObjIFrame.MouseUp, _
    ribObjAccordion.MouseUp, ribObjTabCtl.MouseUp, ribObjBlog.MouseUp, ribObjMessage.MouseUp, _
    ribObjGallery.MouseUp, ribObjVideo.MouseUp, ribObjSound.MouseUp, ribObjFlash.MouseUp, _
    ribObjGoogleMap.MouseUp, ribObjWeb.MouseUp, ribObjGoogleTranslate.MouseUp, ribObjForm.MouseUp, _
    ribObjLabel.MouseUp, ribObjPopup.MouseUp
        m_ribObjMouseDown = False
    End Sub


End Class
