' Runs Form1 on its own UI thread as the program does, with a socat pseudo-terminal pair as the device:
' the form's port is one end, and the test writes lines to the other.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' A fresh base path per test, so the socat links made from it never collide with another
    ''' run's.
    ''' </summary>
    Private ReadOnly link As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    Private ReadOnly socat As Process
    Private ReadOnly device As FileStream
    Private ReadOnly ui As Thread
    Private form As Form1

    Public Sub New()
        ' socat joins two raw pseudo-terminals with echo off, so bytes written to the "-dev" end
        ' reach the "-app" end, which the form opens, unchanged.
        socat = Process.Start("socat", $"pty,raw,echo=0,link={link}-app pty,raw,echo=0,link={link}-dev")
        ' socat makes its links after the process starts, so opening "-dev" at once could fail.
        WaitUntil(Function() File.Exists(link & "-app") AndAlso File.Exists(link & "-dev"))
        device = New FileStream(link & "-dev", FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim shown As New ManualResetEventSlim()
        ' The form is built on the thread that runs its message loop, because Invoke and
        ' BeginInvoke run work on the thread that created it.
        ui = New Thread(Sub()
                            form = New Form1()
                            AddHandler form.Shown, Sub() shown.Set()
                            Application.Run(form)
                        End Sub) With {.IsBackground = True} ' a hung form fails its test and ends with the run
        ui.Start()
        ' Invoke needs the form's handle, so no test may begin before Shown fires; the constructor
        ' fails after 10 seconds.
        Assert.True(shown.Wait(10000))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' BeginInvoke returns at once; closing the form ends Application.Run, so the UI thread
        ' exits. The device and socat are released before the assert, so a hung form still frees
        ' them.
        If ui.IsAlive Then form.BeginInvoke(New Action(Sub() form.Close()))
        Dim ended As Boolean = ui.Join(10000)
        device.Close()
        socat.Kill()
        Assert.True(ended)
    End Sub

    Private Function OnUi(Of T)(read As Func(Of T)) As T
        ' Invoke blocks until the delegate has run on the UI thread and hands back its result as
        ' Object.
        Return CType(form.Invoke(read), T)
    End Function

    Private Sub OnUi(act As Action)
        form.Invoke(act)
    End Sub

    Private Sub WaitUntil(condition As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(10)
        Do Until condition()
            ' Fails the test instead of polling forever when the condition never holds.
            Assert.True(Now < until, "timed out")
            Thread.Sleep(10)
        Loop
    End Sub

    Private Sub Start(port As String)
        OnUi(Sub()
                 form.TextBox1.Text = port
                 form.Button1.PerformClick()
             End Sub)
    End Sub

    Private Sub Write(line As String)
        Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(line & vbLf)
        device.Write(bytes, 0, bytes.Length)
        device.Flush()
    End Sub

    ' Sends a line as the device does and waits until the form has listed it.
    Private Sub Send(line As String)
        ' The count is read before writing, so the wait ends only once this line adds an item, not
        ' on an earlier one.
        Dim listed As Integer = OnUi(Function() form.ListBox1.Items.Count)
        Write(line)
        WaitUntil(Function() OnUi(Function() form.ListBox1.Items.Count) > listed)
    End Sub

    Private Function Listed() As String
        Return OnUi(Function() CStr(form.ListBox1.Items(form.ListBox1.Items.Count - 1)))
    End Function

    ' Sends rows 1 to count, row r being r, 2r, ... 7r, and returns the form's Mave after them.
    Private Function MaveAfterRows(count As Integer) As Double()
        For row As Integer = 1 To count
            Dim values As Integer() = {row, 2 * row, 3 * row, 4 * row, 5 * row, 6 * row, 7 * row}
            Send(String.Join(",", values))
        Next
        ' Mave is not public, so it is read by reflection on the UI thread.
        Return OnUi(Function() CType(GetType(Form1).GetField("Mave", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), Double()))
    End Function

    <Fact>
    Public Sub StartListsAndShowsASevenFieldLine()
        Start(link & "-app")
        Send("1,2,3,4,5,6,7")

        Assert.Equal("1,2,3,4,5,6,7:0", Listed())
        Dim boxes As String() = OnUi(Function() {form.TextBox2, form.TextBox3, form.TextBox4, form.TextBox5, form.TextBox6,
                                                 form.TextBox7, form.TextBox8, form.TextBox9, form.TextBox10}.Select(Function(b) b.Text).ToArray())
        Assert.Equal({"1", "7", "1", "2", "3", "4", "5", "6", "7"}, boxes)
    End Sub

    <Fact>
    Public Sub LineOfAnotherFieldCountIsListedButNotStored()
        Start(link & "-app")
        Send("1,2,3,4,5,6,7")
        Send("8,9,10")

        Assert.Equal("8,9,10:1", Listed())
        Assert.Equal("1", OnUi(Function() form.TextBox2.Text))
    End Sub

    <Fact>
    Public Sub MovingAverageOfRows96To105After105Rows()
        Start(link & "-app")
        Dim mave() As Double = MaveAfterRows(105)
        For column As Integer = 1 To 7
            ' Column c of row r holds c·r, and the mean of rows 96 to 105 is 100.5; column 3, for
            ' example, gives 301.5.
            Assert.Equal(100.5 * column, mave(column - 1))
        Next
    End Sub

    <Fact>
    Public Sub StopClosesThePortAndStartListsAgain()
        Start(link & "-app")
        OnUi(Sub() form.Button2.PerformClick())
        Assert.False(OnUi(Function() form.SerialPort1.IsOpen))

        Write("1,2,3,4,5,6,7")
        ' Leaves time for any handler to run, so an empty list shows that nothing was read while
        ' stopped.
        Thread.Sleep(300)
        Assert.Equal(0, OnUi(Function() form.ListBox1.Items.Count))

        Start(link & "-app")
        Send("2,2,2,2,2,2,2")
        ' One item only: the line written while stopped is not listed after START either.
        Assert.Equal({"2,2,2,2,2,2,2:0"}, OnUi(Function() form.ListBox1.Items.Cast(Of String).ToArray()))
    End Sub

    <Fact>
    Public Sub StopWhileALineIsHandedOnClosesThePortAndKeepsTheLine()
        Start(link & "-app")
        ' Task.Run keeps the test thread free, so a deadlock between STOP and the handler fails
        ' the Wait below instead of hanging the run.
        Dim stopped As Task = Task.Run(Sub() OnUi(Sub()
                                                     Write("1,2,3,4,5,6,7")
                                                     Thread.Sleep(500) ' the line's handler now waits for this thread
                                                     form.Button2.PerformClick()
                                                 End Sub))
        Assert.True(stopped.Wait(5000), "STOP hung")
        Assert.False(OnUi(Function() form.SerialPort1.IsOpen))
        ' The line that was handed on when STOP came is still listed once the UI thread is free.
        WaitUntil(Function() OnUi(Function() form.ListBox1.Items.Count) = 1)
        Assert.Equal("1,2,3,4,5,6,7:0", Listed())
    End Sub

    <Fact>
    Public Sub StartOnAMissingPortOrTwiceListsTheErrorAndGoesOn()
        Start("")
        Start(link & "-missing")
        ' The empty name and the missing path each add one entry and leave the port closed.
        Assert.Equal(2, OnUi(Function() form.ListBox1.Items.Count))
        Assert.False(OnUi(Function() form.SerialPort1.IsOpen))

        Start(link & "-app")
        Start(link & "-app")
        ' A second START on the open port adds one entry, and reading goes on.
        Assert.Equal(3, OnUi(Function() form.ListBox1.Items.Count))
        Send("1,2,3,4,5,6,7")
        Assert.Equal("1,2,3,4,5,6,7:0", Listed())
    End Sub

    <Fact>
    Public Sub RowsBeyondTheArrayKeepTheCountAndTheMovingAverage()
        ' Replaces dataAry with rows 0 to 120 before START, so rows 121 to 125 fall beyond it.
        OnUi(Sub() GetType(Form1).GetField("dataAry", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, New Long(120, 7) {}))
        Start(link & "-app")
        Dim mave() As Double = MaveAfterRows(125)

        Assert.Equal("125", OnUi(Function() form.TextBox2.Text))
        For column As Integer = 1 To 7
            ' 120.5 is the mean of rows 116 to 125, the last ten sent.
            Assert.Equal(120.5 * column, mave(column - 1))
        Next
    End Sub
End Class
