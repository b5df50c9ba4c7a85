' Stand-in for mcHID.dll, the Windows HID library, together with the SMALL ACCELEROMETER logger on USB
' (vendor 6017, product 2026); neither can be had here. The logger is plugged in while the file named
' by the environment variable SMALL_ACCELEROMETER exists. The file's lines "time;raw;" are what the
' sensor read, in order, and what the logger's 8160 records of memory hold; records past its lines are
' erased. Each command that the host writes is printed on standard output.
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Windows.Forms

Public Module mcHID
    Const WM_HID_EVENT = &H8000 + 200
    Const EVENT_PLUGGED = 1, EVENT_UNPLUGGED = 2, EVENT_CHANGED = 3, EVENT_READ = 4
    Const LOGGER_VENDOR_ID = 6017, LOGGER_PRODUCT_ID = 2026, LOGGER_HANDLE = 1
    ' A report is the report byte 0 followed by 64 bytes.
    Const REPORT_SIZE = 65
    Const RECORDS = 8160, BLOCK_RECORDS = 32

    Private host As IntPtr
    Private watcher As FileSystemWatcher
    Private readNotify As Boolean
    Private ReadOnly replies As New Queue(Of Byte())
    Private ReadOnly erased(RECORDS - 1) As Boolean
    Private nextReading, nextRecord, nextBlock As Integer

    Private ReadOnly Property DeviceFile As String
        Get
            Return Environment.GetEnvironmentVariable("SMALL_ACCELEROMETER")
        End Get
    End Property

    ''' <summary>
    ''' Starts telling the host window of HID events. The logger comes with the memory that its file
    ''' describes.
    ''' </summary>
    Public Function hidConnect(ByVal hostWindow As IntPtr) As Boolean
        host = hostWindow
        Array.Clear(erased, 0, RECORDS)
        nextReading = 0 : nextRecord = 0 : nextBlock = 0
        replies.Clear()
        If String.IsNullOrEmpty(DeviceFile) Then Return True
        Dim fullPath = Path.GetFullPath(DeviceFile)
        watcher = New FileSystemWatcher(Path.GetDirectoryName(fullPath), Path.GetFileName(fullPath))
        AddHandler watcher.Created, Sub() PostPlugged(EVENT_PLUGGED)
        AddHandler watcher.Deleted, Sub() PostPlugged(EVENT_UNPLUGGED)
        watcher.EnableRaisingEvents = True
        If File.Exists(fullPath) Then PostPlugged(EVENT_PLUGGED)
        Return True
    End Function

    Public Function hidDisconnect() As Boolean
        If watcher IsNot Nothing Then watcher.Dispose()
        watcher = Nothing
        host = IntPtr.Zero
        Return True
    End Function

    Public Function hidGetHandle(ByVal vendorID As Integer, ByVal productID As Integer) As Integer
        If vendorID = LOGGER_VENDOR_ID And productID = LOGGER_PRODUCT_ID And File.Exists(DeviceFile) Then
            Return LOGGER_HANDLE
        End If
        Return 0
    End Function

    Public Function hidGetVendorID(ByVal handle As Integer) As Integer
        Return If(handle = LOGGER_HANDLE, LOGGER_VENDOR_ID, 0)
    End Function

    Public Function hidGetProductID(ByVal handle As Integer) As Integer
        Return If(handle = LOGGER_HANDLE, LOGGER_PRODUCT_ID, 0)
    End Function

    Public Sub hidSetReadNotify(ByVal handle As Integer, ByVal value As Boolean)
        If handle = LOGGER_HANDLE Then readNotify = value
    End Sub

    ''' <summary>
    ''' Copies the oldest reply report into the 65 bytes that start at buffer.
    ''' </summary>
    Public Function hidRead(ByVal handle As Integer, ByRef buffer As Byte) As Boolean
        If handle <> LOGGER_HANDLE Or replies.Count = 0 Then Return False
        Dim report = replies.Dequeue()
        Unsafe.CopyBlock(buffer, report(0), REPORT_SIZE)
        Return True
    End Function

    ''' <summary>
    ''' Sends the 65-byte report that starts at buffer to the logger, whose command is byte 1.
    ''' </summary>
    Public Function hidWriteEx(ByVal vendorID As Integer, ByVal productID As Integer, ByRef buffer As Byte) As Boolean
        If hidGetHandle(vendorID, productID) = 0 Then Return False
        Dim report(REPORT_SIZE - 1) As Byte
        Unsafe.CopyBlock(report(0), buffer, REPORT_SIZE)
        Console.WriteLine(report(1))
        Dim lines = File.ReadAllLines(DeviceFile)
        Select Case report(1)
            Case 1 ' one live reading, going round the file
                Reply("NOW;" & lines(nextReading Mod lines.Length).Split(";"c)(1) & ";")
                nextReading += 1
            Case 2 ' the next memory record
                Reply(If(nextRecord < lines.Length AndAlso Not erased(nextRecord), lines(nextRecord), "0;0;"))
                nextRecord = (nextRecord + 1) Mod RECORDS
            Case 3 ' erase the next block
                For record = nextBlock * BLOCK_RECORDS To nextBlock * BLOCK_RECORDS + BLOCK_RECORDS - 1
                    erased(record) = True
                Next
                nextBlock = (nextBlock + 1) Mod (RECORDS \ BLOCK_RECORDS)
            Case 9 ' stop
                nextRecord = 0
        End Select
        Return True
    End Function

    Private Sub Reply(ByVal text As String)
        Dim report(REPORT_SIZE - 1) As Byte
        Encoding.ASCII.GetBytes(text & vbCrLf, 0, Math.Min(text.Length + 2, REPORT_SIZE - 1), report, 1)
        replies.Enqueue(report)
        If readNotify Then Post(EVENT_READ)
    End Sub

    Private Sub PostPlugged(ByVal plugEvent As Integer)
        Post(plugEvent)
        Post(EVENT_CHANGED)
    End Sub

    ''' <summary>
    ''' Mono has no PostMessage: the event goes through the host's message loop to the message filters.
    ''' </summary>
    Private Sub Post(ByVal hidEvent As Integer)
        Dim target = host
        Dim window = Control.FromHandle(target)
        If window Is Nothing Then Return
        window.BeginInvoke(New MethodInvoker(
            Sub() Application.FilterMessage(Message.Create(target, WM_HID_EVENT, New IntPtr(hidEvent), New IntPtr(LOGGER_HANDLE)))))
    End Sub
End Module
