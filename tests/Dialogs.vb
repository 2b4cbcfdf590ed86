Imports System.Reflection

''' <summary>
''' Answers the dialogs that the program opens during a test. A Timer on the test's thread ticks
''' inside their modal loops, hands each new dialog to the test once, and keeps its text. After
''' 30 seconds it closes whatever is still open, so a test that waits for a dialog fails, not hangs.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly answer As Action(Of Form)
    Private ReadOnly seen As New HashSet(Of Form)
    Private WithEvents tmr As New Timer With {.Interval = 50}
    Private ReadOnly watch As Stopwatch = Stopwatch.StartNew()

    Public Sub New(ByVal answer As Action(Of Form))
        Me.answer = answer
        tmr.Start()
    End Sub

    ''' <summary>Answers every dialog with OK.</summary>
    Public Sub New()
        Me.New(Sub(f) f.DialogResult = DialogResult.OK)
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is Form1 OrElse Not f.Visible Then Continue For
            If watch.Elapsed.TotalSeconds > 30 Then f.Close()
            If Not seen.Add(f) Then Continue For
            Texts.Add(TextOf(f))
            answer(f)
        Next
    End Sub

    ''' <summary>The caption and message of a message box, or the caption and labels of another dialog.</summary>
    Public Shared Function TextOf(ByVal f As Form) As String
        Dim fld As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If fld IsNot Nothing Then Return f.Text & ": " & CStr(fld.GetValue(f))
        Return f.Text & ": " & String.Join(" | ", f.Controls.OfType(Of Label).Select(Function(l) l.Text))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
    End Sub

End Class
