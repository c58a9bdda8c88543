' Stand-in for WebKit.WebKitBrowser (the WebKit.NET browser control), which can't be had here: a
' control over the Windows Forms WebBrowser, placed in the window whose handle it is given. Under
' Mono the WebBrowser may render nothing or fail to be created; the control then still exists,
' empty, and Navigate only records the address.

Namespace WebKit

    Public Class WebKitBrowser
        Inherits UserControl

        ''' <summary>Size applied by WebKitBrowser_Resize.</summary>
        Public m_Width As Integer
        Public m_Height As Integer

        Private m_browser As WebBrowser
        Private m_allowDownloads As Boolean = True
        Private m_allowNewWindows As Boolean = True
        Private m_url As String = ""
        ' Set while a navigation asked for through Navigate is under way. The owner is told only of
        ' the navigations the page itself starts (link clicks, scripts): it cancels every
        ' navigation it is told of.
        Private m_ownNavigation As Boolean

        Public Event Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs)
        Public Event Navigated(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs)

        ''' <summary>
        ''' Makes the browser at width x height inside the window of handle parentHandle. The last
        ''' argument is not used by the stand-in.
        ''' </summary>
        Public Sub New(ByVal width As Integer, ByVal height As Integer, ByVal parentHandle As Integer, ByVal flag As Boolean)
            m_Width = width
            m_Height = height
            Me.Size = New Size(width, height)
            Me.Location = New Point(0, 0)
            Try
                m_browser = New WebBrowser()
                m_browser.Dock = DockStyle.Fill
                m_browser.ScriptErrorsSuppressed = True
                AddHandler m_browser.Navigating, AddressOf Browser_Navigating
                AddHandler m_browser.Navigated, AddressOf Browser_Navigated
                AddHandler m_browser.NewWindow, AddressOf Browser_NewWindow
                Me.Controls.Add(m_browser)
            Catch ex As Exception
                m_browser = Nothing
            End Try
            Dim parent As Control = Control.FromHandle(New IntPtr(parentHandle))
            If parent IsNot Nothing Then parent.Controls.Add(Me)
        End Sub

        ''' <summary>Kept for the caller: the Windows Forms WebBrowser offers no way to refuse downloads.</summary>
        Public Property AllowDownloads() As Boolean
            Get
                Return m_allowDownloads
            End Get
            Set(ByVal value As Boolean)
                m_allowDownloads = value
            End Set
        End Property

        ''' <summary>False cancels the pages' requests to open a new window.</summary>
        Public Property AllowNewWindows() As Boolean
            Get
                Return m_allowNewWindows
            End Get
            Set(ByVal value As Boolean)
                m_allowNewWindows = value
            End Set
        End Property

        Public ReadOnly Property DocumentTitle() As String
            Get
                If m_browser Is Nothing Then Return ""
                Return If(m_browser.DocumentTitle, "")
            End Get
        End Property

        Public ReadOnly Property Url() As String
            Get
                Return m_url
            End Get
        End Property

        Public Sub Navigate(ByVal url As String)
            m_url = url
            If m_browser Is Nothing Then Exit Sub
            m_ownNavigation = True
            Try
                m_browser.Navigate(url)
            Catch ex As Exception
                m_ownNavigation = False
            End Try
        End Sub

        ''' <summary>Applies m_Width and m_Height.</summary>
        Public Sub WebKitBrowser_Resize()
            Me.Size = New Size(m_Width, m_Height)
        End Sub

        Private Sub Browser_Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs)
            If m_ownNavigation Then Exit Sub
            RaiseEvent Navigating(Me, e)
        End Sub

        Private Sub Browser_Navigated(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs)
            If e.Url IsNot Nothing Then m_url = e.Url.ToString()
            If m_ownNavigation Then
                m_ownNavigation = False
                Exit Sub
            End If
            RaiseEvent Navigated(Me, e)
        End Sub

        Private Sub Browser_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            If Not m_allowNewWindows Then e.Cancel = True
        End Sub
    End Class

End Namespace
