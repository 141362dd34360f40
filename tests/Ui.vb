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

    ''' <summary>What the last During step threw, if anything.</summary>
    Public Failed As Exception

    ''' <summary>Runs the step once, from the message loop of the modal dialog that opens next.</summary>
    Public Sub During(body As Action)
        Failed = Nothing
        Dim tick As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler tick.Tick, Sub()
                                  tick.Stop()
                                  Try
                                      body()
                                  Catch ex As Exception
                                      Failed = ex
                                  End Try
                              End Sub
        tick.Start()
    End Sub

    ''' <summary>Types the characters into the control as the keyboard does, one WM_CHAR each.</summary>
    Public Sub Type(box As Control, keys As String)
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each key In keys
            wndProc.Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(AscW(key)), IntPtr.Zero)})
        Next
    End Sub
End Module

Public Module Program
    ''' <summary>The main window's default instance, as the program's modules reach it.</summary>
    Friend ReadOnly Property Evc As fo_evc
        Get
            Return Global.SOLLAREN.My.MyProject.Forms.fo_evc
        End Get
    End Property

    ''' <summary>Shows the main window with the port closed and the given address and mode.</summary>
    Friend Function Closed(Optional address As String = "0", Optional ascii As Integer = 0) As fo_evc
        Evc.Show()
        If Evc.cmb_sp_open.SelectedIndex <> 1 Then Evc.cmb_sp_open.SelectedIndex = 1
        Evc.cmb_sp_com.SelectedIndex = 0
        Evc.cmb_sp_ascii.SelectedIndex = ascii
        Evc.txt_address.Text = address
        Return Evc
    End Function

    ''' <summary>Opens COM1 as the user does, through the open/close list.</summary>
    Friend Function Opened(Optional address As String = "0", Optional ascii As Integer = 0) As fo_evc
        Closed(address, ascii).cmb_sp_open.SelectedIndex = 0
        Return Evc
    End Function
End Module
