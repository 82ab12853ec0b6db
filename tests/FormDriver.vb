Imports System.Reflection

''' <summary>
''' Drives the main form as a user would: reads its controls and raises their events through
''' the controls' own On... methods, so the form's wiring is part of every test.
''' </summary>
Public Module FormDriver
    Private Const AnyMember As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function Ctl(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return CType(owner.GetType().GetField(name, AnyMember).GetValue(owner), T)
    End Function

    ''' <summary>
    ''' Raises an event of a control, e.g. Raise(button, "Click", EventArgs.Empty).
    ''' </summary>
    Public Sub Raise(ByVal c As Control, ByVal eventName As String, ByVal e As EventArgs)
        Dim t As Type = c.GetType()
        Dim m As MethodInfo = Nothing
        While m Is Nothing
            m = t.GetMethod("On" & eventName, AnyMember Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        End While
        m.Invoke(c, New Object() {e})
    End Sub

    ''' <summary>
    ''' Calls a private method of the form, for handlers no control event reaches in a test.
    ''' </summary>
    Public Function CallPrivate(ByVal owner As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return owner.GetType().GetMethod(name, AnyMember, Nothing, Type.GetTypeArray(args), Nothing).Invoke(owner, args)
    End Function
End Module

''' <summary>
''' Answers the modal windows (message boxes, dialogs) that a job opens, as a user would: while it
''' lives, every open window but the main form is noted and then answered with the first button
''' named in Answers that it has (a file dialog gets Pick typed into its name box first), or else
''' closed.
''' </summary>
Public Class ModalCloser
    Implements IDisposable
    Private WithEvents m_Timer As New Timer With {.Interval = 300, .Enabled = True}
    Public ReadOnly Seen As New List(Of String)
    Public Answers As String() = {}
    Public Pick As String

    ' A window is answered one tick after it first shows, once Mono's file dialog has listed
    ' its folder; pressing Open while it still reads the images can hang it.
    Private m_Shown As Form

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        For Each frm As Form In Application.OpenForms
            If Not TypeOf frm Is frmJATCMain Then
                If frm IsNot m_Shown Then
                    m_Shown = frm
                    Exit For
                End If
                Seen.Add(frm.GetType().Name)
                Dim buttons As New List(Of Control)
                Dim nameBox As Control = Find(frm, buttons)
                If nameBox IsNot Nothing AndAlso Pick IsNot Nothing Then nameBox.Text = Pick
                For Each answer As String In Answers
                    Dim b As Control = buttons.Find(Function(c) c.Text.Replace("&", "") = answer)
                    If b IsNot Nothing Then
                        Raise(b, "Click", EventArgs.Empty)
                        Return
                    End If
                Next
                frm.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gathers the window's buttons and returns its file name box (the one editable combo box of
    ''' a file dialog), if it has one.
    ''' </summary>
    Private Shared Function Find(ByVal parent As Control, ByVal buttons As List(Of Control)) As Control
        Dim nameBox As Control = Nothing
        For Each c As Control In parent.Controls
            If TypeOf c Is ButtonBase Then buttons.Add(c)
            If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then nameBox = c
            Dim inner As Control = Find(c, buttons)
            If nameBox Is Nothing Then nameBox = inner
        Next
        Return nameBox
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
    End Sub
End Class
