Imports System.Reflection

''' <summary>
''' Answers the program's modal windows as a user would: a timer on the test's thread finds message
''' boxes and file dialogs among the open forms, notes each message, types the file name and clicks.
''' </summary>
Friend NotInheritable Class DialogAnswerer
    Implements IDisposable

    Private ReadOnly tmrLook As New Timer With {.Interval = 200}
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Button clicked in the next message boxes: "OK", "Yes" or "No".</summary>
    Public Answer As String = "OK"
    ''' <summary>Typed into the next file dialog before Open or Save is clicked.</summary>
    Public FileName As String = ""
    ''' <summary>Called with each other form the program shows modally (the program's own dialogs).</summary>
    Public OnDialog As Action(Of Form)
    Private ReadOnly answered As New HashSet(Of Form)

    Public Sub New()
        AddHandler tmrLook.Tick, AddressOf Look
        tmrLook.Start()
    End Sub

    Private Sub Look(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Select Case frm.GetType().Name
                Case "MessageBoxForm"
                    ' A box still open at the next tick is noted once.
                    If answered.Add(frm) Then
                        SyncLock Messages
                            Messages.Add(CStr(frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                        End SyncLock
                    End If
                    ClickButton(frm, Answer)
                Case "DialogForm"
                    frm.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = FileName
                    ClickButton(frm, If(frm.Text = "Open", "Open", "Save"))
                Case Else
                    If frm.Modal AndAlso OnDialog IsNot Nothing Then OnDialog(frm)
            End Select
        Next
    End Sub

    Private Shared Sub ClickButton(ByVal frm As Form, ByVal text As String)
        frm.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    ''' <summary>Pumps the message loop until the condition holds; False if time ran out first.</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > until Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return True
    End Function

    Public Function HasMessage(ByVal text As String) As Boolean
        SyncLock Messages
            Return Messages.Any(Function(m) m.Contains(text))
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrLook.Dispose()
    End Sub
End Class
