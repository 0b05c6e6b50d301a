Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs the tests' WinForms work on one thread, as the program runs on its UI thread, and closes any
''' modal window (message box, file dialog) that the work opens, keeping its text in Messages.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Private answerFailure As Exception
    Private lastModals As New List(Of Form)
    Private ReadOnly watched As New HashSet(Of Form)
    Private ReadOnly Queue As New BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
                                AddHandler closer.Tick, AddressOf CloseModals
                                closer.Start()
                                For Each work In Queue.GetConsumingEnumerable()
                                    work()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Closes the modal windows that were already open at the last tick. A window gets a whole tick for
    ''' the tests' message filters to answer it: an overdue tick can come before its first message. A
    ''' window that is hidden or shown between ticks (Mono shows a file dialog's window again for the next
    ''' dialog) starts its tick anew, so an answered dialog that still ends its loop is not taken for a message.
    ''' </summary>
    Private Sub CloseModals(ByVal sender As Object, ByVal e As EventArgs)
        Dim modals = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToList()
        For Each f In modals.Where(Function(m) watched.Add(m))
            AddHandler f.VisibleChanged, Sub(form, args) lastModals.Remove(CType(form, Form))
        Next
        For Each f In modals.Intersect(lastModals).ToList()
            Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Messages.Add(f.Text & ": " & If(field Is Nothing, f.GetType().Name, CStr(field.GetValue(f))))
            f.Close()
        Next
        lastModals = modals
    End Sub

    ''' <summary>
    ''' Closes a modal window whose answer failed and fails the running work with ex when it ends. The
    ''' failure must not leave the window's message loop: Mono would keep the main window disabled, and
    ''' every later test's clicks would do nothing.
    ''' </summary>
    Public Sub AnswerFailed(ByVal dialog As Form, ByVal ex As Exception)
        dialog.Close()
        If answerFailure Is Nothing Then answerFailure = ex
    End Sub

    ''' <summary>Runs work on the UI thread, lets the window messages it queued run, and rethrows its failure.</summary>
    Public Sub Run(ByVal work As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            Queue.Add(Sub()
                          Try
                              work()
                              Application.DoEvents()
                          Catch ex As Exception
                              failure = ex
                          Finally
                              ' Mono's libgdiplus (pango) frees fonts, formats and images on the finalizer thread, unguarded
                              ' against this thread's drawing, and now and then corrupts the heap: with a nursery large enough
                              ' that a test seldom collects (.ci/run), a test's garbage is finalized here, while this thread waits.
                              GC.Collect()
                              GC.WaitForPendingFinalizers()
                              If answerFailure IsNot Nothing Then failure = New Exception("A dialog was answered wrongly.", answerFailure)
                              answerFailure = Nothing
                              done.Set()
                          End Try
                      End Sub)
            If Not done.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("The UI thread did not finish the work.")
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub
End Module

''' <summary>
''' Answers the next modal dialog of a type as the user would, as soon as its message loop runs (before Ui closes it).
''' </summary>
Friend Module Dialogs
    Public Class Answerer(Of T As Form)
        Implements IMessageFilter
        Public Done As Boolean
        Public Action As Action(Of T)
        Public Accept As Func(Of T, Boolean)

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Dim dlg = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso (Accept Is Nothing OrElse Accept(f)))
            If dlg IsNot Nothing Then
                Application.RemoveMessageFilter(Me)
                Done = True
                Try
                    Action(dlg)
                Catch ex As Exception
                    Ui.AnswerFailed(dlg, ex)
                End Try
            End If
            Return False
        End Function
    End Class

    Public Function Answer(Of T As Form)(ByVal action As Action(Of T), Optional ByVal accept As Func(Of T, Boolean) = Nothing) As Answerer(Of T)
        Answer = New Answerer(Of T) With {.Action = action, .Accept = accept}
        Application.AddMessageFilter(Answer)
    End Function

    ''' <summary>Types the file name over the last one the file dialog kept and presses Open (or Save).</summary>
    Public Sub AnswerFileDialog(ByVal fileName As String)
        Answer(Of Form)(Sub(dlg)
                            dlg.Controls.OfType(Of ComboBox).Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                            dlg.Controls.OfType(Of Button).Single(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                        End Sub, Function(dlg) dlg.Controls.OfType(Of ComboBox).Any())
    End Sub
End Module
