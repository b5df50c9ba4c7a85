Imports System.Collections.Generic
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every form of the tests on one thread with its own message loop: Windows Forms under Mono wants
''' one thread, and the form keeps the named mutex "MyApplicationName" for good, so a form made on
''' another thread would find it held and end the process.
''' </summary>
Public Module UI
    Private ReadOnly Marshal As Control = StartThread()

    Private Function StartThread() As Control
        Dim made As Control = Nothing
        Dim ready As New ManualResetEventSlim
        Dim loopThread As New Thread(
            Sub()
                made = New Control
                made.CreateControl()
                ready.Set()
                Application.Run()
            End Sub)
        loopThread.IsBackground = True
        loopThread.SetApartmentState(ApartmentState.STA)
        loopThread.Start()
        ready.Wait()
        Return made
    End Function

    Public Sub Run(ByVal work As Action)
        Marshal.Invoke(work)
    End Sub

    Public Function Run(Of T)(ByVal work As Func(Of T)) As T
        Return DirectCast(Marshal.Invoke(work), T)
    End Function

    ''' <summary>
    ''' Waits up to 20 seconds for a condition, read on the forms' thread.
    ''' </summary>
    Public Sub WaitUntil(ByVal condition As Func(Of Boolean))
        Dim deadline = DateTime.Now.AddSeconds(20)
        Do Until Run(condition)
            If DateTime.Now > deadline Then Throw New TimeoutException()
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Runs a job on the forms' thread and answers the dialogs that it opens, in turn: a message box by
    ''' pressing the button with the answer's caption, a file dialog by choosing the answer's path.
    ''' Returns each dialog's caption and message.
    ''' </summary>
    Public Function Answering(ByVal work As Action, ByVal ParamArray answers As String()) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim pending As New Queue(Of String)(answers)
        Run(Sub()
                Dim watch As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler watch.Tick,
                    Sub()
                        Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(
                            Function(open) Not TypeOf open Is GARVEVEL_APP AndAlso Not answered.Contains(open))
                        If dialog Is Nothing OrElse pending.Count = 0 Then Return
                        answered.Add(dialog)
                        Dim message = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        seen.Add(dialog.Text & ": " & If(message Is Nothing, "", message.GetValue(dialog)))
                        Dim answer = pending.Dequeue()
                        Dim nameLabel = dialog.Controls.OfType(Of Label).FirstOrDefault(Function(label) label.Text = "File name:")
                        If nameLabel IsNot Nothing Then
                            Dim fileName = dialog.Controls.OfType(Of ComboBox).OrderBy(Function(box) Math.Abs(box.Top - nameLabel.Top)).First()
                            fileName.Text = answer
                            answer = dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" Or b.Text = "Open").Text
                        End If
                        dialog.Controls.OfType(Of Button).First(Function(b) b.Text = answer).PerformClick()
                    End Sub
                watch.Start()
                Try
                    work()
                Finally
                    watch.Dispose()
                End Try
            End Sub)
        Return seen
    End Function
End Module

''' <summary>
''' Each test gets a working folder of its own, the logger plugged in with the memory that it writes,
''' the commands that the logger receives, and the program's window, closed at the end.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Protected ReadOnly Logger As String = Path.Combine(Folder, "logger.txt")
    Private ReadOnly Commands As New StringWriter
    Protected Form As GARVEVEL_APP

    Protected Sub New(ByVal ParamArray memory As String())
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        File.WriteAllLines(Logger, memory)
        Environment.SetEnvironmentVariable("SMALL_ACCELEROMETER", Logger)
        Console.SetOut(TextWriter.Synchronized(Commands))
    End Sub

    ''' <summary>
    ''' Shows the window and waits for the logger's plugged event.
    ''' </summary>
    Protected Sub Open(Optional ByVal create As Func(Of GARVEVEL_APP) = Nothing)
        Form = Run(Function()
                       Dim made = If(create Is Nothing, New GARVEVEL_APP, create())
                       made.Show()
                       Return made
                   End Function)
        WaitUntil(Function() Form.Button_Small_ACCELEROMETER.BackColor = Color.Green)
    End Sub

    ''' <summary>
    ''' The commands that the logger received, one byte each.
    ''' </summary>
    Protected Function Sent() As String()
        Return Commands.ToString().Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' Loads rows "index;time;value;" through OPEN, as a saved file.
    ''' </summary>
    Protected Sub Load(ByVal ParamArray rows As String())
        Dim saved = Path.Combine(Folder, "saved.txt")
        File.WriteAllLines(saved, rows)
        Answering(Sub() Form.Button_Open.PerformClick(), saved)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Run(Sub() Form.Close())
    End Sub
End Class
