''' <summary>
''' Drives the programs' forms as a user would: starts a program through its own entry point,
''' pumps messages, and answers the message boxes they show.
''' </summary>
Public Module Ui

    Public ReadOnly StartPath As String = Application.StartupPath
    Private ReadOnly LogFile As String = Path.Combine(StartPath, "errorFile.log")

    ''' <summary>Pumps this thread's messages until done() is true; False after the time-out.</summary>
    Public Function WaitFor(done As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim watch = Stopwatch.StartNew()
        While Not done()
            If watch.Elapsed.TotalSeconds > seconds Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return True
    End Function

    ''' <summary>
    ''' Runs the program whose Main_Frm is T as its Main does, on a thread of its own, calls
    ''' onShown with the main form once it is shown, then closes it and waits for the end.
    ''' </summary>
    Public Sub StartProgram(Of T As Form)(onShown As Action(Of T))
        Dim failure As Exception = Nothing
        Dim program As New Thread(
            Sub()
                Dim poll As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler poll.Tick,
                    Sub()
                        Dim main = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(form) form.Visible)
                        If main Is Nothing Then Return
                        poll.Stop()
                        Try
                            onShown(main)
                        Catch ex As Exception
                            failure = ex
                        End Try
                        main.Close()
                    End Sub
                poll.Start()
                GetType(T).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}})
            End Sub)
        program.SetApartmentState(ApartmentState.STA)
        program.Start()
        Assert.True(program.Join(60000), "the program did not end")
        If failure IsNot Nothing Then Throw New Exception("while the program ran", failure)
    End Sub

    ''' <summary>
    ''' Closes every message box that opens while it is kept, from whatever thread, and keeps its
    ''' text. A closed box answers neither Yes nor OK.
    ''' </summary>
    Public Class MessageBoxes
        Implements IDisposable

        Public ReadOnly Texts As New List(Of String)
        Private ReadOnly poll As New Windows.Forms.Timer With {.Interval = 100}

        Public Sub New()
            AddHandler poll.Tick, AddressOf CloseOpen
            poll.Start()
        End Sub

        Private Sub CloseOpen(sender As Object, e As EventArgs)
            For Each box In Application.OpenForms.OfType(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                If box.Tag IsNot Nothing Then Continue For
                box.Tag = "closing"
                ' Mono's box keeps its message in a private field.
                Dim message = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                SyncLock Texts
                    Texts.Add(box.Text & "|" & CStr(message.GetValue(box)))
                End SyncLock
                box.BeginInvoke(New MethodInvoker(AddressOf box.Close))
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            poll.Dispose()
        End Sub
    End Class

    ''' <summary>What errorFile.log beside the programs gained since length, the result of LogLength.</summary>
    Public Function LogSince(length As Long) As String
        If Not File.Exists(LogFile) Then Return ""
        Return File.ReadAllText(LogFile).Substring(CInt(length))
    End Function

    Public Function LogLength() As Long
        Return If(File.Exists(LogFile), New FileInfo(LogFile).Length, 0)
    End Function

End Module
