Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs the tests' WinForms work on one thread, as the program runs on its UI thread, and closes any
''' modal window (message box, file dialog) that the work opens, keeping its text in Messages.
''' </summary>
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Queue As New BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                Dim closer As New System.Windows.Forms.Timer With {.Interval = 300}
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

    Private Sub CloseModals(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal Then
                Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(f.Text & ": " & If(field Is Nothing, f.GetType().Name, CStr(field.GetValue(f))))
                f.Close()
            End If
        Next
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
                              done.Set()
                          End Try
                      End Sub)
            If Not done.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("The UI thread did not finish the work.")
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub
End Module
