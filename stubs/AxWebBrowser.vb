' Stand-in for AxSHDocVw.AxWebBrowser, the Windows web-browser ActiveX control of the preview pane:
' there is no COM and no browser to embed here. It only shows which page it was handed.
Namespace Global.AxSHDocVw
    Public Class AxWebBrowser
        Inherits System.Windows.Forms.Label
        Implements System.ComponentModel.ISupportInitialize

        Private m_LocationURL As String = ""
        Private m_OcxState As System.Windows.Forms.AxHost.State

        Public Property OcxState() As System.Windows.Forms.AxHost.State
            Get
                Return m_OcxState
            End Get
            Set(ByVal value As System.Windows.Forms.AxHost.State)
                m_OcxState = value
            End Set
        End Property

        ''' <summary>
        ''' The last URL navigated, "" before any.
        ''' </summary>
        Public ReadOnly Property LocationURL() As String
            Get
                Return m_LocationURL
            End Get
        End Property

        Public Sub Navigate(ByVal url As String)
            m_LocationURL = url
            Text = url
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
