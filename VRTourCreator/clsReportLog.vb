''' <summary>
''' Shows progress and error text in a form's TextBox, which init must set before any other call.
''' Append adds each message on a new line; ShowError and Notify show a message box first.
''' </summary>
Public Class clsReportLog
    Private m_pTextBox As TextBox

    Public Sub init(ByRef pTextbox As TextBox)
        m_pTextBox = pTextbox
    End Sub

    Public Sub Append(ByVal Msg As String)
        m_pTextBox.Text = m_pTextBox.Text & vbCrLf & Msg
        ' Refresh repaints immediately, and moving the caret to the end before scrolling keeps the
        ' newest line visible.
        m_pTextBox.Refresh()
        m_pTextBox.SelectionStart = m_pTextBox.Text.Length
        m_pTextBox.ScrollToCaret()
    End Sub
    Public Sub ShowError(ByVal Msg As String)
        MsgBox(Msg, MsgBoxStyle.Critical, "JATC")
        Append(vbCrLf & "- Error -----------------" & vbCrLf & Msg & vbCrLf & "-------------------------")
    End Sub
    Public Sub Notify(ByVal Msg As String)
        MsgBox(Msg, MsgBoxStyle.Information, "JATC")
        Append(vbCrLf & "- Information -----------" & vbCrLf & Msg & vbCrLf & "-------------------------")
    End Sub
    Public Sub Insert(ByVal Msg As String)
        Append(Msg)
    End Sub
    Public Sub Clear()
        m_pTextBox.Text = ""
    End Sub
End Class
