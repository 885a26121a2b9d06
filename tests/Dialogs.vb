Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers the modal dialogs that the program opens while a test runs on this thread: each new
''' one is recorded by its text (a message box's message, else its controls' texts) and handed to
''' the answer, which closes it.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Answered As New List(Of Form)
    Private ReadOnly Answer As Action(Of Form)
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    ' By default each dialog is closed with Yes (OK for a one-button box).
    Public Sub New(Optional ByVal answer As Action(Of Form) = Nothing)
        Me.Answer = If(answer, Sub(f As Form) f.DialogResult = DialogResult.Yes)
        Ticker.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        ' A dialog shown again (a file dialog keeps its window) is new again.
        Answered.RemoveAll(Function(f) Not f.Visible)
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If f.Modal AndAlso f.Visible AndAlso Not Answered.Contains(f) Then
                Answered.Add(f)
                Seen.Add(TextOf(f))
                Answer(f)
            End If
        Next
    End Sub

    Public Shared Function TextOf(ByVal f As Form) As String
        Dim message As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If message IsNot Nothing Then Return CStr(message.GetValue(f))
        Dim text As String = f.Text
        For Each c As Control In f.Controls
            text &= vbLf & c.Text
        Next
        Return text
    End Function

    ' Types the path into an open file dialog and presses its Open or Save button, as a user does.
    Public Shared Sub Choose(ByVal dialog As FileDialog, ByVal path As String)
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), Control).Text = path
        Dim button As Button = CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button)
        button.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
    End Sub

    ' The first control of that name on the form, at any depth.
    Public Shared Function Find(ByVal parent As Control, ByVal name As String) As Control
        Return parent.Controls.Find(name, True)(0)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
    End Sub

End Class
