Imports System.Threading
Imports System.Windows.Forms
Imports System.Collections.Concurrent

''' <summary>
''' Runs test code on one long-lived UI thread, as the program runs on its own: the form's default
''' instance, its controls and its message loop all belong to that thread. Message boxes that the
''' program shows are answered from a queue and their texts kept in Messages.
''' </summary>
Public Module Ui
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private UiThread As Thread
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>What to do in the next dialog the program opens, other than a message box.</summary>
    Public OnDialog As Action(Of Form)
    Private Busy As Boolean
    Private WithEvents Watcher As System.Windows.Forms.Timer

    Public Sub Run(ByVal body As Action)
        SyncLock Work
            If UiThread Is Nothing Then
                Rig.Prepare()
                UiThread = New Thread(AddressOf Loop1) With {.IsBackground = True}
                UiThread.SetApartmentState(ApartmentState.STA)
                UiThread.Start()
            End If
        End SyncLock
        If Thread.CurrentThread Is UiThread Then
            body()
            Exit Sub
        End If
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub Loop1()
        Watcher = New System.Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
        For Each job In Work.GetConsumingEnumerable()
            job()
        Next
    End Sub

    ''' <summary>Pumps the message loop until the condition holds or the time runs out.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 15) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > until Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Answers a file dialog as a user does: types the path into its file name box and
    ''' presses its button (Open, Save or Cancel).</summary>
    Public Sub Choose(ByVal dialog As Form, ByVal path As String, Optional ByVal button As String = Nothing)
        Dim all As New List(Of Control)
        Dim walk As Action(Of Control) = Sub(c)
                                             all.Add(c)
                                             For Each child As Control In c.Controls : walk(child) : Next
                                         End Sub
        walk(dialog)
        If path IsNot Nothing Then
            all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
        End If
        Dim names = If(button Is Nothing, {"Open", "Save"}, {button})
        all.OfType(Of Button).First(Function(b) names.Contains(b.Text.Replace("&", ""))).PerformClick()
    End Sub

    Private Sub Watcher_Tick(sender As Object, e As EventArgs) Handles Watcher.Tick
        If Busy Then Exit Sub
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible AndAlso f.GetType().Name <> "MessageBoxForm" AndAlso OnDialog IsNot Nothing Then
                Dim act = OnDialog
                OnDialog = Nothing
                Busy = True
                act(f)
                Busy = False
            End If
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Dim text = String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                    Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) CStr(fi.GetValue(f))))
                Messages.Add(f.Text & ": " & text)
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            End If
        Next
    End Sub
End Module
