Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Runs every test body on one thread: Mono's Windows Forms delivers a window's messages only on
''' the thread that made it, and the forms' default instances live on across tests.
''' </summary>
Public Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each body In work.GetConsumingEnumerable()
                                    body()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Public Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Pumps messages until the condition holds or the time runs out.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional ms As Integer = 3000) As Boolean
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(10)
        Loop While clock.ElapsedMilliseconds < ms
        Return condition()
    End Function
End Module
