Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs the program's main form, as My.Forms gives it, on one UI thread, and answers the message
''' boxes and dialogs it opens.
''' </summary>
Friend Module Harness
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private UiThread As Thread
    Private Clicker As System.Windows.Forms.Timer

    ''' <summary>The text of every message box shown, in order.</summary>
    Friend ReadOnly Messages As New List(Of String)
    ''' <summary>The answers the next message boxes get; OK when empty.</summary>
    Friend ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>Run once on the next modal dialog that is not a message box.</summary>
    Friend OnDialog As Action(Of Form)

    Friend Sub OnUi(ByVal body As Action)
        SyncLock Work
            If UiThread Is Nothing Then
                UiThread = New Thread(Sub()
                                          For Each a In Work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub)
                UiThread.SetApartmentState(ApartmentState.STA)
                UiThread.IsBackground = True
                UiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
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
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' A new main form, shown as the program shows it; "Look for MiniBar Unit?" gets findUnit.
    ''' </summary>
    Friend Function StartProgram(Optional ByVal factory As Boolean = False, Optional ByVal findUnit As DialogResult = DialogResult.No) As TF
        If Clicker Is Nothing Then
            Clicker = New System.Windows.Forms.Timer With {.Interval = 30}
            AddHandler Clicker.Tick, AddressOf AnswerDialogs
            Clicker.Start()
        End If
        Minibar.My.MyProject.Forms.TF = Nothing
        Dim f As TF = Minibar.My.MyProject.Forms.TF
        Dim ini As String = f.DIR_Data & "\factory.ini"
        IO.Directory.CreateDirectory(f.DIR_Data)
        If factory Then IO.File.WriteAllText(ini, "") Else IO.File.Delete(ini)
        Messages.Clear()
        Answers.Clear()
        Answers.Enqueue(findUnit)
        f.Show()
        Return f
    End Function

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
            If d.GetType().Name = "MessageBoxForm" Then
                If d.DialogResult <> DialogResult.None Then Continue For
                Messages.Add(CStr(d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)))
                d.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            ElseIf d.Modal AndAlso OnDialog IsNot Nothing Then
                Dim handler = OnDialog
                OnDialog = Nothing
                handler(d)
            End If
        Next
    End Sub

    ''' <summary>Calls a private member of the program, such as a click handler.</summary>
    Friend Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim m = target.GetType().GetMethod(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    Friend Sub Click(ByVal target As Object, ByVal handler As String)
        Invoke(target, handler, Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Typed at the stand-in that stubs/with-unit.sh starts: a pour made at the unit, or OFF/ON.
    ''' </summary>
    Friend Sub TypeAtUnit(ByVal line As String)
        Using fifo As New IO.StreamWriter(New IO.FileStream(If(Environment.GetEnvironmentVariable("UNIT_POURS"), "/tmp/minibar-pours"), IO.FileMode.Open, IO.FileAccess.Write))
            fifo.Write(line & vbLf)
        End Using
        Threading.Thread.Sleep(300)
    End Sub

    ''' <summary>Makes a cell current and gives it a value, as an edit in the grid does.</summary>
    Friend Sub SetCell(ByVal grid As DataGridView, ByVal col As Integer, ByVal row As Integer, ByVal value As Object)
        grid.CurrentCell = grid(col, row)
        grid.CurrentCell.Value = value
    End Sub
End Module

''' <summary>
''' A unit that answers each of the given commands with the given bytes and nothing else, on its
''' own socat pseudo-terminal pair; Heard keeps the command of each frame it was sent.
''' </summary>
Friend Class ScriptedUnit
    Implements IDisposable
    Friend ReadOnly Port As String = "/tmp/minibar-scripted"
    Friend ReadOnly Heard As New List(Of String)
    Private ReadOnly Link As Process
    Private ReadOnly Line As IO.FileStream

    Friend Sub New(ByVal replies As Dictionary(Of String, Byte()))
        IO.File.Delete(Port)
        IO.File.Delete(Port & "-unit")
        Link = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & Port & " pty,raw,echo=0,link=" & Port & "-unit") With {.UseShellExecute = False})
        Dim until = Date.Now.AddSeconds(5)
        Do Until IO.File.Exists(Port) AndAlso IO.File.Exists(Port & "-unit") OrElse Date.Now > until
            Thread.Sleep(50)
        Loop
        Line = New IO.FileStream(Port & "-unit", IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite, 1)
        Dim answering As New Thread(Sub()
                                        Dim chunk(1023) As Byte
                                        Try
                                            Do
                                                Dim count = Line.Read(chunk, 0, chunk.Length)
                                                If count < 2 Then Thread.Sleep(10) : Continue Do
                                                Dim command = Chr(chunk(0)) & Chr(chunk(1))
                                                SyncLock Heard
                                                    Heard.Add(command)
                                                End SyncLock
                                                If replies.ContainsKey(command) Then Line.Write(replies(command), 0, replies(command).Length) : Line.Flush()
                                            Loop
                                        Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is ObjectDisposedException
                                        End Try
                                    End Sub) With {.IsBackground = True}
        answering.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Link.Kill()
        Link.WaitForExit()
        Line.Dispose()
    End Sub
End Class
