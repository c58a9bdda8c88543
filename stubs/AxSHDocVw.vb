' Stand-in for AxSHDocVw (the ActiveX wrapper of the Internet Explorer browser), which can't be had
' here: AxWebBrowser over the Windows Forms WebBrowser. Under Mono the WebBrowser may render nothing
' or fail to be created; the control then still exists, empty, and Navigate only records the address.

Namespace AxSHDocVw

    ''' <summary>Arguments of CommandStateChange: command -1 (all commands), 1 (forward) or 2 (back).</summary>
    Public Class DWebBrowserEvents2_CommandStateChangeEvent
        Public command As Integer
        Public enable As Boolean

        Public Sub New(ByVal command As Integer, ByVal enable As Boolean)
            Me.command = command
            Me.enable = enable
        End Sub
    End Class

    Public Class AxWebBrowser
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Private m_browser As WebBrowser
        Private m_location As String = ""
        Private m_ocxState As AxHost.State

        ''' <summary>
        ''' Raised with command 1 or 2 when going forward or back becomes possible or not, and with
        ''' command -1, enable False once each navigation has completed (LocationURL is then the new
        ''' address).
        ''' </summary>
        Public Event CommandStateChange(ByVal sender As Object, ByVal e As DWebBrowserEvents2_CommandStateChangeEvent)

        Public Sub New()
            Try
                m_browser = New WebBrowser()
                m_browser.Dock = DockStyle.Fill
                AddHandler m_browser.Navigated, AddressOf Browser_Navigated
                AddHandler m_browser.CanGoBackChanged, AddressOf Browser_CanGoBackChanged
                AddHandler m_browser.CanGoForwardChanged, AddressOf Browser_CanGoForwardChanged
                Me.Controls.Add(m_browser)
            Catch ex As Exception
                m_browser = Nothing
            End Try
        End Sub

        ''' <summary>The designer's saved control state; kept, the WebBrowser does not use it.</summary>
        Public Property OcxState() As AxHost.State
            Get
                Return m_ocxState
            End Get
            Set(ByVal value As AxHost.State)
                m_ocxState = value
            End Set
        End Property

        Public ReadOnly Property LocationURL() As String
            Get
                Return m_location
            End Get
        End Property

        ''' <summary>Goes to the address; an empty one shows a blank page.</summary>
        Public Sub Navigate(ByVal url As String)
            If String.IsNullOrEmpty(url) Then url = "about:blank"
            m_location = url
            If m_browser Is Nothing Then Exit Sub
            Try
                m_browser.Navigate(url)
            Catch ex As Exception
            End Try
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Private Sub Browser_Navigated(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs)
            If e.Url IsNot Nothing Then m_location = e.Url.ToString()
            RaiseEvent CommandStateChange(Me, New DWebBrowserEvents2_CommandStateChangeEvent(-1, False))
        End Sub

        Private Sub Browser_CanGoBackChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent CommandStateChange(Me, New DWebBrowserEvents2_CommandStateChangeEvent(2, m_browser.CanGoBack))
        End Sub

        Private Sub Browser_CanGoForwardChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent CommandStateChange(Me, New DWebBrowserEvents2_CommandStateChangeEvent(1, m_browser.CanGoForward))
        End Sub
    End Class

End Namespace
