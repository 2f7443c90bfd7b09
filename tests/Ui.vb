Imports System.Threading
Imports System.Collections.Concurrent

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every form of the tests on one UI thread, and answers the dialogs and message boxes that
''' the program opens, as a user would, by clicking a button on them.
''' </summary>
Public Module Ui
    Private ReadOnly Jobs As New BlockingCollection(Of Action)
    Private ReadOnly Answers As New ConcurrentQueue(Of Answer)
    Private ReadOnly Unexpected As New List(Of String)
    Private UiThread As Thread

    Private Class Answer
        Public Button As String
        Public Look As Action(Of Form)
    End Class

    ''' <summary>Runs a job on the UI thread and waits for it; a dialog nobody expected is closed and fails the job.</summary>
    Public Sub Run(job As Action)
        If Thread.CurrentThread Is UiThread Then
            job()
            Return
        End If
        If UiThread Is Nothing Then
            UiThread = New Thread(AddressOf Pump) With {.IsBackground = True}
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.Start()
            ' The program's windows are disposed on their own thread when the tests end, before
            ' the finalizers would dispose them from another.
            AddHandler AppDomain.CurrentDomain.DomainUnload,
                Sub() Run(Sub() Application.OpenForms.Cast(Of Form).ToList().ForEach(Sub(f) f.Dispose()))
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Jobs.Add(Sub()
                     Try
                         job()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the UI job did not end")
        Dim left As Answer = Nothing
        Dim pending = Answers.Count
        While Answers.TryDequeue(left) : End While
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        SyncLock Unexpected
            If Unexpected.Count > 0 Then
                Dim text = String.Join(" | ", Unexpected)
                Unexpected.Clear()
                Throw New Exception("unexpected dialog: " & text)
            End If
        End SyncLock
        If pending > 0 Then Throw New Exception(pending & " expected dialog(s) never opened")
    End Sub

    ''' <summary>The next dialog that opens gets its button with this text clicked, after look has seen it.</summary>
    Public Sub Expect(button As String, Optional look As Action(Of Form) = Nothing)
        Answers.Enqueue(New Answer With {.Button = button, .Look = look})
    End Sub

    ''' <summary>The next file dialog gets this file name typed in, and its Open or Save button clicked.</summary>
    Public Sub ExpectFile(fileName As String)
        Expect(Nothing, Sub(f)
                            Dim dialog = f.GetType().GetField("owner", Flags).GetValue(f)
                            CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(dialog), ComboBox).Text = fileName
                            GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Flags).Invoke(dialog, {Nothing, EventArgs.Empty})
                        End Sub)
    End Sub

    Private Const Flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>The text a message box shows.</summary>
    Public Function MessageOf(box As Form) As String
        Dim field = box.GetType().GetField("msgbox_text", Flags)
        Return If(field Is Nothing, box.Text, CStr(field.GetValue(box)))
    End Function

    Private Sub Pump()
        Dim watch As New Windows.Forms.Timer With {.Interval = 100}
        Dim seen As New Dictionary(Of Form, Integer)
        AddHandler watch.Tick, Sub() Look(seen)
        watch.Start()
        For Each job In Jobs.GetConsumingEnumerable()
            job()
        Next
    End Sub

    ''' <summary>
    ''' Answers the topmost dialog once it has shown for a moment. The answer runs after the timer's
    ''' tick, so a dialog that it opens in turn is answered by the next one queued.
    ''' </summary>
    Private Sub Look(seen As Dictionary(Of Form, Integer))
        Dim f = Application.OpenForms.Cast(Of Form).Reverse().FirstOrDefault(Function(x) x.Visible AndAlso x.Modal)
        If f Is Nothing Then Return
        Dim ticks As Integer
        seen.TryGetValue(f, ticks)
        seen(f) = ticks + 1
        Dim next1 As Answer = Nothing
        If ticks = 2 AndAlso Answers.TryDequeue(next1) Then
            f.BeginInvoke(Sub() Reply(f, next1))
        ElseIf ticks = 22 Then
            Fail(f.Text & ": " & MessageOf(f))
            f.Close()
        End If
    End Sub

    Private Sub Reply(f As Form, answer As Answer)
        Try
            If answer.Look IsNot Nothing Then answer.Look(f)
        Catch ex As Exception
            Fail("looking at " & f.Text & ": " & ex.ToString())
        End Try
        If answer.Button Is Nothing OrElse f.IsDisposed OrElse Not f.Visible Then Return
        Dim b = FindButton(f, answer.Button)
        If b Is Nothing Then
            Fail("no button " & answer.Button & " on " & f.Text & ": " & MessageOf(f))
            f.Close()
        Else
            b.PerformClick()
        End If
    End Sub

    Private Sub Fail(text As String)
        SyncLock Unexpected
            Unexpected.Add(text)
        End SyncLock
    End Sub

    Private Function FindButton(parent As Control, text As String) As Button
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then Return DirectCast(c, Button)
            Dim inner = FindButton(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function
End Module
