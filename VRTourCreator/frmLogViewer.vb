' Small window that displays log text: setting LogMsg replaces the whole text box content, and the
' close button handler closes the window.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Windows.Forms

Public Class frmLogViewer

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Public WriteOnly Property LogMsg() As String
        Set(ByVal value As String)

            Me.tbxLog.Text = value

        End Set
    End Property

    Public Sub BtnCloseClick(ByVal sender As System.Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

End Class
