' Serves as a base user control for object tree views, with overridable members that do nothing or
' return fixed defaults until a derived control overrides them. Derived controls report
' context-menu requests and keyboard shortcuts through the two protected raisers.
Imports LMHypKernelWrp10
Public Class UCObjectTreeBase
    Inherits UserControl

    Public Event KeyboardShortcutEvent(e As PreviewKeyDownEventArgs)
    Public Event ContextMenuCalled(sender As Object, e As EventArgs)

    Protected Overridable Sub OnContextMenuCalled(sender As Object, e As EventArgs)
        RaiseEvent ContextMenuCalled(sender, e)
    End Sub

    Protected Overridable Sub OnKeyboardShortcutEvent(e As PreviewKeyDownEventArgs)
        RaiseEvent KeyboardShortcutEvent(e)
    End Sub

    Public Overridable Sub SelectionChanged(ByRef names As String())

    End Sub

    Public Overridable Sub DuplicatedObject(name As String)
    End Sub

    Public Overridable Sub RemoveObject(name As String)
    End Sub

    Public Overridable Sub RemoveObjects(names As String())
    End Sub

    Public Overridable Sub MoveSelectedObjectsToParent(parentName As String)

    End Sub

    ''' <summary>
    ''' Returns False here, so callers see no context menu unless a derived control overrides this.
    ''' </summary>
    Public Overridable Function CanShowContextMenu() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Ignores the given object and does a full reload instead, which does nothing here unless
    ''' ReloadAll is overridden.
    ''' </summary>
    Public Overridable Sub AddNewObject(obj As LMHypKernelWrp10.CLMObject)
        ReloadAll()
    End Sub

    Public Overridable Sub ReloadAll()

    End Sub

    ''' <summary>
    ''' The getter returns False and the setter discards its value, so group mode stays off in the
    ''' base.
    ''' </summary>
    Public Overridable Property GroupMode As Boolean
        Get
            Return False
        End Get
        Set(value As Boolean)

        End Set
    End Property

    Public Overridable Sub ClearAll()

    End Sub

    Public Overridable Sub EnsureVisisble(Optional nodeLabel As String = Nothing)

    End Sub

    Public Overridable Sub RefreshVisibleNodes(mode As ThumbnailRefreshOptions, selectionsOnly As Boolean)

    End Sub

    Public Overridable Sub RefreshVisibleNodesAsync(mode As ThumbnailRefreshOptions, selectionsOnly As Boolean)

    End Sub

    Public Overridable Sub SetKernel(kern As LMHypKernelWrp10.CLMKernel)

    End Sub

    Public Overridable Sub SetFormApp(formApp As FormApp)

    End Sub

    Public Overridable Sub RenameObject(OldName As String, NewName As String)

    End Sub

End Class
