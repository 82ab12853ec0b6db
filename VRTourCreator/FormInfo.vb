' Shows an about dialog. Its load handler builds the window caption and the info text box from the
' running assembly's version numbers, and its button handlers either close the dialog or open a
' fixed donation web address.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Reflection

Public Class FormInfo

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub FormInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Version parts are read from the executing assembly each time the dialog loads; e.g.
        ' version 1.2.345 gives a caption ending "v1.2" and an info line ending "v1.2.345", so the
        ' build number appears only in the text box.
        Dim iMajor As Int32 = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Major
        Dim iMinor As Int32 = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Minor
        Dim iBuild As Int32 = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Build

        Me.Text = "JATC - Just Another Tour Creator v" & iMajor & "." & iMinor

        txtInfo.Text = "JATC creates panorama tours for" & vbNewLine & _
                        "PurePlayer/PurePlayerPro" & vbNewLine & _
                        "SPi-V" & vbNewLine & _
                        "PTViewer" & vbNewLine & _
                        "FlashPanoramaPlayer" & vbNewLine & vbNewLine & _
                        "JATC v" & iMajor & "." & iMinor & "." & iBuild & vbNewLine & _
                        "John Example" & vbNewLine & _
                        "author@mail.example"

    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Sub BtnPayPalClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim ps As String = "https://www.paypal.com/cgi-bin/webscr?cmd=_donations&business=author%40mail%2eexample&item_name=JATC%20%20%2d%20Development%20support&no_shipping=0&no_note=1&tax=0&currency_code=EUR&bn=PP%2dDonationsBF&charset=UTF%2d8"

        ' Passing the address to Process.Start lets the shell open it with the system's default
        ' handler for web addresses.
        System.Diagnostics.Process.Start(ps)

    End Sub

End Class
