' Drives a USB HID accelerometer from a single Windows Forms window. It sends one-byte commands to
' the device, turns each returned text report into a row of counter, time and scaled value, and
' plots and summarises those rows. Incoming reports flow OnRead → PassBuffer → PortDataReceived,
' which appends the row to dt and to TextBox_Output; that text change in turn drives the live
' chart. Two flags gate the pipeline: apply_button lets reads be parsed and realtime lets rows be
' plotted live, and every Apply branch clears realtime, so Plot must follow Apply. Saved or logged
' text files are fed back through the same PortDataReceived path by Button_Open, and PlotOffLine
' analyses the whole table afterwards.
Imports System.IO
Imports System.Threading

Public Class GARVEVEL_APP
    ''' <summary>
    ''' Device identity: the plug and unplug callbacks compare a handle's vendor and product IDs
    ''' with these two values, and every hidWriteEx call addresses the device by the same pair.
    ''' </summary>
    Const VendorID1 = 6017
    Const ProductID1 = 2026
    ''' <summary>
    ''' Written only by OnChanged; the callbacks whose parameter has the same name shadow this field
    ''' and never touch it.
    ''' </summary>
    Dim pHandle1 As Integer
    ''' <summary>
    ''' Kept for the whole process lifetime so the named mutex stays owned and a second copy of the
    ''' program finds it taken.
    ''' </summary>
    Dim objMutex As Mutex
    'HID usb
    Const BufferInSize = 64
    Const BufferOutSize = 64
    ''' <summary>
    ''' VB declares arrays by upper bound, so both buffers hold 65 bytes, indices 0 to 64. Element 0
    ''' of BufferIn is skipped by PassBuffer, and element 0 of BufferOut is written as zero before
    ''' each command byte goes into element 1.
    ''' </summary>
    Dim BufferIn(BufferInSize) As Byte
    ''' <summary>
    ''' Each command is a single code in BufferOut(1). Code 1 is sent at Apply and on every timer
    ''' tick in live mode, and 2 once per stored record requested. Code 3 is repeated for format, 4
    ''' to 7 follow the four calibration poses, and 9 is sent after a download, on STOP and when
    ''' calibration is cancelled.
    ''' </summary>
    Dim BufferOut(BufferOutSize) As Byte

    'plot datagrid----------
    Dim dt_ch2 As New DataTable

    'Save-load datagrid ------------------
    Dim dt As New DataTable
    ''' <summary>
    ''' Reopened in append mode each time a line is logged and closed right after writing.
    ''' </summary>
    Dim sw As StreamWriter
    Dim saveFileDialog1 As New SaveFileDialog
    Dim OpenFileDialog1 As New OpenFileDialog

    'Alocations + definition --------------------
    Dim kraw, araw As Double
    ''' <summary>
    ''' Holds the current report as bytes; it is filled by PassBuffer from a device read or by
    ''' Button_Open from a file line, then decoded by PortDataReceived.
    ''' </summary>
    Dim TempBuffer(BufferInSize) As Byte
    Dim i As Integer
    ''' <summary>
    ''' Fields of the current line after splitting on ';'. Split replaces the array, so the declared
    ''' size does not limit the field count.
    ''' </summary>
    Dim CH(5) As String
    Dim StringSeparators As String() = {";"}
    Dim time_new As Double
    ''' <summary>
    ''' Next row number. Both clear buttons reset it to 0, and the row numbered 0 sets time_new to 0
    ''' instead of parsing a time.
    ''' </summary>
    Dim counter As Integer
    Dim time_old As Double
    ''' <summary>
    ''' Set to 1 at the end of PortDataReceived. The download loop in Button_Apply clears it before
    ''' each request and waits until a parsed row sets it again.
    ''' </summary>
    Dim DataReceived As Integer
    Dim line As String
    Dim ProgressCounter As Integer
    Dim SaveString As String
    Dim temp_string_array() As String
    ''' <summary>
    ''' 1 while a device session started by Apply is active; OnRead parses reports into rows only
    ''' while it is 1.
    ''' </summary>
    Dim apply_button As Integer
    Dim ch2_calculated As Double
    ''' <summary>
    ''' 1 only after Plot is pressed in real-time mode. TextBox_Output_TextChanged adds a live point
    ''' per new row only while it is 1, and every Apply branch resets it to 0.
    ''' </summary>
    Dim realtime As Integer
    Dim temp As Double
    Dim time_interval_device As Integer
    ''' <summary>
    ''' Results of the flight analysis in PlotOffLine: positions are row indices into dt, and times
    ''' are the CH1 cells of those rows converted to numbers.
    ''' </summary>
    Dim g_max_position As Integer
    Dim g_max_value, g_max_time As Double
    Dim g_start_position As Integer
    Dim g_start_time As Double
    Dim g_burnout_position As Integer
    Dim g_burnout_time As Double
    Dim g_average_working As Double
    Dim g_apogee_position As Integer
    Dim g_apogee_time As Double
    Dim g_inertial_time As Double
    Dim g_motor_burn_time As Double
    Dim g_max_abs As Double
    Dim g_min_abs As Double
    ''' <summary>
    ''' Values of neighbouring rows used by the rising-edge and peak searches.
    ''' </summary>
    Dim y1, y2, y3, y4, y5 As Double
    ''' <summary>
    ''' Row range plotted off-line after clamping to the table and ordering.
    ''' </summary>
    Dim x_min, x_max As Integer
    ''' <summary>
    ''' Off-line axis limits (padded) and the raw extremes and sum of the plotted range.
    ''' </summary>
    Dim CH2_y_max As Double
    Dim CH2_y_min As Double
    Dim CH2_y_max_abs As Double
    Dim CH2_y_min_abs As Double
    Dim CH2_y_avg_abs As Double
    ''' <summary>
    ''' Live counterparts kept across rows. Load and both clear buttons set them to ±1e10 so the
    ''' first sample replaces them.
    ''' </summary>
    Dim CH2_live_y_max As Double
    Dim CH2_live_y_min As Double
    Dim CH2_live_y_max_abs As Double
    Dim CH2_live_y_min_abs As Double

    ''' <summary>
    ''' Runs once at start-up in an order that matters: the single-instance check first, then the
    ''' culture, the HID connection, the table columns and the default calibration, and last a
    ''' time-stamp line in temp.log.
    ''' </summary>
    Private Sub GARVEVEL_APP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'only one instance
        objMutex = New Mutex(False, "MyApplicationName")
        ' WaitOne with a zero timeout returns at once. False means another process already owns
        ' the named mutex, so this copy releases its handle and ends.
        If Not objMutex.WaitOne(0, False) Then
            objMutex.Close()
            objMutex = Nothing
            MessageBox.Show("Another instance is already running!")
            End
        End If

        'dot dot dot instead of comma comma comma for saving----------
        Dim usEnglish As New System.Globalization.CultureInfo("en-US")
        ' Makes Double.Parse, ToString and the implicit string-to-number conversions of text boxes
        ' and table cells use '.' as the decimal mark, matching the device text and the saved
        ' files.
        Thread.CurrentThread.CurrentCulture = usEnglish

        'init usb hid ----------------
        HIDDLLInterface.ConnectToHID(Me)

        'fill the datagrid .source and source2 --------------
        dt.Columns.Add("CH0")
        dt.Columns.Add("CH1")
        dt.Columns.Add("CH2")
        dt_ch2.Columns.Add("X")
        dt_ch2.Columns.Add("Y")

        'araw and kraw are set to default values if nothing was put in the textbox.
        If TextBox_Araw.Text = "" Then
            araw = 0
        Else
            ' The text converts implicitly to Double; with the culture set above, "0.5" gives 0.5.
            araw = TextBox_Araw.Text
        End If
        If TextBox_Kraw.Text = "" Then
            kraw = 1
        Else
            kraw = TextBox_Kraw.Text
        End If
        counter = 0
        Label_Status.Text = ""
        'labels invisible ------------------
        HideLabels()
        ' Acceleration is the only plotted quantity, so the box is forced on and locked.
        CheckBox_Acceleration.Checked = True
        CheckBox_Acceleration.Enabled = False
        'Setting the initila limit values to something big so the fist time the comparison will go ok
        CH2_live_y_min = 10000000000
        CH2_live_y_max = -10000000000
        CH2_live_y_min_abs = 10000000000
        CH2_live_y_max_abs = -10000000000
        Try
            ' Appends to temp.log in the working directory. The line starts with an apostrophe,
            ' which Button_Open treats as a comment and skips, so the log can be reopened as data.
            sw = My.Computer.FileSystem.OpenTextFileWriter(System.IO.Directory.GetCurrentDirectory & "\" & "temp.log", True)
            sw.WriteLine("'" & Format(Now, "General Date"))
            sw.Close()
        Catch ex As Exception
            MsgBox("THE temp.log FILE CAN NOT BE OPENED." & vbCrLf & ex.Message, , "TEMP.LOG")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the HID connection opened in Load when the window closes.
    ''' </summary>
    Private Sub GARVEVEL_APP_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        HIDDLLInterface.DisconnectFromHID()
    End Sub

    ''' <summary>
    ''' Only the accelerometer's vendor and product pair turns the button green;
    ''' Button_Small_Accelerometer_Click uses that colour as the sign that the device is present.
    ''' </summary>
    Public Sub OnPlugged(ByVal pHandle1 As Integer)
        BufferIn(0) = &H0
        If hidGetVendorID(pHandle1) = VendorID1 And hidGetProductID(pHandle1) = ProductID1 Then
            Button_Small_ACCELEROMETER.BackColor = Color.Green
        End If
    End Sub

    ''' <summary>
    ''' For the matching device, stops read notifications and turns the button brown, so
    ''' Button_Small_Accelerometer_Click no longer reports a connection.
    ''' </summary>
    Public Sub OnUnplugged(ByVal pHandle1 As Integer)
        If hidGetVendorID(pHandle1) = VendorID1 And hidGetProductID(pHandle1) = ProductID1 Then
            hidSetReadNotify(hidGetHandle(VendorID1, ProductID1), False)
            Button_Small_ACCELEROMETER.BackColor = Color.Brown
        End If
    End Sub

    ''' <summary>
    ''' Looks the accelerometer up again by vendor and product ID, stores its handle and asks for
    ''' read notifications so that OnRead receives its reports.
    ''' </summary>
    Public Sub OnChanged()
        pHandle1 = hidGetHandle(VendorID1, ProductID1)
        hidSetReadNotify(hidGetHandle(VendorID1, ProductID1), True)
    End Sub

    ''' <summary>
    ''' hidRead fills BufferIn starting at element 0, and a failed read is dropped. A successful
    ''' read is always copied to TempBuffer, but it only becomes a row while apply_button is 1.
    ''' </summary>
    Public Sub OnRead(ByVal pHandle1 As Integer)
        If hidRead(pHandle1, BufferIn(0)) Then
            PassBuffer()
        Else
            Exit Sub
        End If
        If apply_button = 1 Then
            PortDataReceived()
        End If
    End Sub

    ''' <summary>
    ''' Hides all twelve result labels; each plot path then shows only the ones it fills.
    ''' </summary>
    Sub HideLabels()
        Label_R1.Visible = False
        Label_R2.Visible = False
        Label_R3.Visible = False
        Label_R4.Visible = False
        Label_R5.Visible = False
        Label_R6.Visible = False
        Label_R7.Visible = False
        Label_R8.Visible = False
        Label_R9.Visible = False
        Label_R10.Visible = False
        Label_R11.Visible = False
        Label_R12.Visible = False
    End Sub

    ''' <summary>
    ''' Drops element 0 of BufferIn and shifts the other 64 bytes down by one. ReDim without
    ''' Preserve zeroes TempBuffer, so its last element, index 64, stays 0. For example, BufferIn
    ''' {0,'1','.','5',';',…} gives TempBuffer {'1','.','5',';',…,0}.
    ''' </summary>
    Sub PassBuffer()
        ReDim TempBuffer(UBound(BufferIn))
        For i = 1 To UBound(BufferIn)
            TempBuffer(i - 1) = BufferIn(i)
        Next i
    End Sub

    ''' <summary>
    ''' Turns the text in TempBuffer into one dt row and echoes it to both text boxes. The append to
    ''' TextBox_Output raises TextBox_Output_TextChanged, which plots the row when live plotting is
    ''' on.
    ''' </summary>
    Sub PortDataReceived()
        TextBox_Input.AppendText(System.Text.Encoding.ASCII.GetString(TempBuffer))
        line = System.Text.Encoding.ASCII.GetString(TempBuffer)
        'analize where the ; are and split the line ----------------------------
        CH = line.Split(StringSeparators, StringSplitOptions.None)
        '--------------------------------------------------- one channel input -----------------------------------

        'PUT THE ARAW AND KRAW ----------------------------
        If TextBox_Kraw.Text <> "" Then
            ' Calibration is reread for every row, so edits to the boxes apply from the next
            ' sample on.
            kraw = TextBox_Kraw.Text
        Else
            kraw = 1
        End If
        If TextBox_Araw.Text <> "" Then
            araw = TextBox_Araw.Text
        Else
            araw = 0
        End If

        'the ch0 is moved to ch1 . CH1 is moved to CH2 etc.. N is counter
        'CH N+1
        CH(2) = CH(1)
        'CH N
        CH(1) = CH(0)
        'CH N-1 no need
        CH(0) = counter.ToString
        'calculate the time interval between reads
        If counter = 0 Then time_new = 0
        ' After the shift above, CH(0) is the row counter, CH(1) the incoming time field and CH(2)
        ' the raw value; "12.5;345;" at counter 7 becomes {"7","12.5","345"}. From the second row
        ' on, a numeric time is parsed into time_new with the previous one kept in time_old. Text
        ' that does not parse stays in CH(1) and sets time_interval_device to 1.
        If counter <> 0 Then
            If CH(1) <> "NOW" Then
                Try
                    time_old = time_new
                    time_interval_device = 0
                    time_new = Double.Parse(CH(1))
                Catch ex As Exception
                    CH(1) = CH(1)
                    time_interval_device = 1
                End Try
            End If
        End If
        ' The device may send NOW instead of a time. It is replaced by the PC clock as HH:mm:ss,
        ' which later plots as a text label on the X axis.
        If CH(1) = "NOW" Then
            CH(1) = DateTime.Now.ToString("HH:mm:ss")
            time_interval_device = 1
        End If

        ' Raw "345" with kraw 0.01 and araw -1 gives 3.45 - 1 = 2.45. Double.Parse throws if the
        ' value field is not a number.
        ch2_calculated = Math.Round(Double.Parse(CH(2)) * kraw + araw, 2)
        CH(2) = ch2_calculated.ToString
        dt.Rows.Add(CH(0), CH(1), CH(2))
        ' Each output line is "counter;time;value;" and a newline; Button_Save writes these lines
        ' and Button_Open reads them back in the same layout.
        TextBox_Output.AppendText(dt.Rows(dt.Rows.Count - 1).Item(0).ToString & ";" & dt.Rows(dt.Rows.Count - 1).Item(1).ToString & ";" & dt.Rows(dt.Rows.Count - 1).Item(2).ToString & ";" & Environment.NewLine)
        ' In real-time mode each row also goes to temp.log in the same format. The file is opened
        ' and closed per row, so each row is flushed to disk as it arrives.
        If RadioButton_Real_Time.Checked Then
            Try
                sw = My.Computer.FileSystem.OpenTextFileWriter(System.IO.Directory.GetCurrentDirectory & "\" & "temp.log", True)
                sw.WriteLine(dt.Rows(dt.Rows.Count - 1).Item(0).ToString & ";" & dt.Rows(dt.Rows.Count - 1).Item(1).ToString & ";" & dt.Rows(dt.Rows.Count - 1).Item(2).ToString & ";")
                sw.Close()
            Catch ex As Exception
                MsgBox("THE temp.log FILE CAN NOT BE OPENED.", , "TEMP.LOG")
            End Try
        End If


        counter = counter + 1
        ' Tells the download loop in Button_Apply that the requested record has been processed.
        DataReceived = 1
    End Sub

    ''' <summary>
    ''' Only prepares the chart area (axes, grids, cursor and scroll bars);
    ''' TextBox_Output_TextChanged adds the points as rows arrive.
    ''' </summary>
    Sub PlotRealTime()
        If CheckBox_Acceleration.Checked Then
            Chart1.ChartAreas("ACCELERATION").Visible = True
            'x axis---------------------------------
            Chart1.ChartAreas("ACCELERATION").AxisX.IntervalAutoMode = True
            Chart1.ChartAreas("ACCELERATION").AxisX.MajorGrid.Enabled = True
            Chart1.ChartAreas("ACCELERATION").AxisX.MinorGrid.Enabled = True
            Chart1.ChartAreas("ACCELERATION").AxisY.IntervalAutoMode = True
            Chart1.ChartAreas("ACCELERATION").AxisY.MajorGrid.Enabled = True
            Chart1.ChartAreas("ACCELERATION").AxisY.MinorGrid.Enabled = True
            Chart1.ChartAreas("ACCELERATION").AxisY.LabelStyle.Enabled = True

            'enable the cursor ------------------
            Chart1.ChartAreas("ACCELERATION").CursorX.IsUserEnabled = True
            Chart1.ChartAreas("ACCELERATION").CursorX.IsUserSelectionEnabled = True
            'modfy the scroll bars ----------------------------------
            Chart1.ChartAreas("ACCELERATION").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
            Chart1.ChartAreas("ACCELERATION").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
        End If
    End Sub

    ''' <summary>
    ''' Fires on every change of TextBox_Output, including each row appended by PortDataReceived,
    ''' and plots the newest dt row while real-time plotting is on. It keeps running extremes in
    ''' CH2_live_y_min_abs and CH2_live_y_max_abs and derives padded axis limits from them.
    ''' </summary>
    Private Sub TextBox_Output_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Output.TextChanged
        '================================================ 2 channel unitz calculated real time =================================================
        If RadioButton_Real_Time.Checked And CheckBox_Acceleration.Checked And realtime = 1 Then
            'autoscale - datalogger gives the ymin value
            If TextBox_Ymin.Text <> "" Then
                CH2_live_y_min = TextBox_Ymin.Text
            Else
                ' The cell is a string, and comparing it with a Double converts it, so values must
                ' parse under the en-US culture.
                If dt.Rows(dt.Rows.Count - 1).Item(2) < CH2_live_y_min_abs Then
                    CH2_live_y_min_abs = dt.Rows(dt.Rows.Count - 1).Item(2)
                    CH2_live_y_min = CH2_live_y_min_abs
                    If CH2_live_y_min > 0 Then
                        CH2_live_y_min = CH2_live_y_min - (Math.Abs(CH2_live_y_min * 0.005))
                    Else
                        CH2_live_y_min = CH2_live_y_min + (Math.Abs(CH2_live_y_min * 0.005))
                    End If
                Else
                    CH2_live_y_min = CH2_live_y_min_abs
                    If CH2_live_y_min > 0 Then
                        CH2_live_y_min = CH2_live_y_min - (Math.Abs(CH2_live_y_min * 0.005))
                    Else
                        CH2_live_y_min = CH2_live_y_min + (Math.Abs(CH2_live_y_min * 0.005))
                    End If
                End If
            End If
            'calculate ymax by the datalogger data
            If TextBox_Ymax.Text <> "" Then
                CH2_live_y_max = TextBox_Ymax.Text
            Else
                If dt.Rows(dt.Rows.Count - 1).Item(2) > CH2_live_y_max_abs Then
                    CH2_live_y_max_abs = dt.Rows(dt.Rows.Count - 1).Item(2)
                    CH2_live_y_max = CH2_live_y_max_abs
                    If CH2_live_y_max > 0 Then
                        CH2_live_y_max = CH2_live_y_max + (Math.Abs(CH2_live_y_max * 0.005))
                    Else
                        CH2_live_y_max = CH2_live_y_max - (Math.Abs(CH2_live_y_max * 0.005))
                    End If
                Else
                    CH2_live_y_max = CH2_live_y_max_abs
                    If CH2_live_y_max > 0 Then
                        CH2_live_y_max = CH2_live_y_max + (Math.Abs(CH2_live_y_max * 0.005))
                    Else
                        CH2_live_y_max = CH2_live_y_max - (Math.Abs(CH2_live_y_max * 0.005))
                    End If
                End If
            End If

            'verify that ymax is higher than ymin, if not change it
            If CH2_live_y_min > CH2_live_y_max Then
                temp = CH2_live_y_max
                CH2_live_y_max = CH2_live_y_min
                CH2_live_y_min = temp
            End If
            'verify that ymax is diferent than ymin, if not change it
            If CH2_live_y_min = CH2_live_y_max Then
                CH2_live_y_min = CH2_live_y_min - 1
                CH2_live_y_max = CH2_live_y_max + 1
                Chart1.ChartAreas("ACCELERATION").AxisY.Interval = Math.Round((CH2_live_y_max - CH2_live_y_min) / 5, 2)
            Else
                CH2_live_y_min = CH2_live_y_min - 1
                CH2_live_y_max = CH2_live_y_max + 1
                Chart1.ChartAreas("ACCELERATION").AxisY.Interval = Math.Round((CH2_live_y_max - CH2_live_y_min) / 5, 2)
            End If
            'calculate the min and max of that datalog ch2
            If dt.Rows(dt.Rows.Count - 1).Item(2) < CH2_live_y_min_abs Then CH2_live_y_min_abs = dt.Rows(dt.Rows.Count - 1).Item(2)
            If dt.Rows(dt.Rows.Count - 1).Item(2) > CH2_live_y_max_abs Then CH2_live_y_max_abs = dt.Rows(dt.Rows.Count - 1).Item(2)
            If CheckBox_Acceleration.Checked Then
                Label_R1.Text = "A=" & dt.Rows(dt.Rows.Count - 1).Item(2).ToString & " g"
                Label_R5.Text = "Amin=" & CH2_live_y_min_abs.ToString & " g"
                Label_R9.Text = "Amax=" & CH2_live_y_max_abs.ToString & " g"
                ' 9.80665 m/s² is standard gravity, so 2.45 g shows as 24.03 m/sec2.
                Label_R2.Text = "A=" & Math.Round((9.80665 * dt.Rows(dt.Rows.Count - 1).Item(2)), 2).ToString & " m/sec2"
                Label_R6.Text = "Amin=" & Math.Round((9.80665 * CH2_live_y_min_abs), 2).ToString & " m/sec2"
                Label_R10.Text = "Amax=" & Math.Round((9.80665 * CH2_live_y_max_abs), 2).ToString & " m/sec2"
                HideLabels()
                Label_R1.Visible = True
                Label_R5.Visible = True
                Label_R9.Visible = True
                Label_R2.Visible = True
                Label_R6.Visible = True
                Label_R10.Visible = True
                Chart1.ChartAreas("ACCELERATION").Visible = True
                Chart1.ChartAreas("ACCELERATION").AxisY.LabelStyle.Enabled = True
                Chart1.ChartAreas("ACCELERATION").AxisX.IntervalAutoMode = True
                Chart1.ChartAreas("ACCELERATION").CursorX.IsUserEnabled = True
                Chart1.ChartAreas("ACCELERATION").CursorX.IsUserSelectionEnabled = True
                Chart1.ChartAreas("ACCELERATION").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
                Chart1.ChartAreas("ACCELERATION").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
            End If
            'set the ymin and ymax ----------------------------
            Chart1.ChartAreas("ACCELERATION").AxisY.Minimum = Math.Round(CH2_live_y_min, 2)
            Chart1.ChartAreas("ACCELERATION").AxisY.Maximum = Math.Round(CH2_live_y_max, 2)
            ' X is the time cell, so the axis labels show those time strings or numbers. The
            ' tooltip keywords show the X label and Y value of the hovered point.
            Chart1.Series("ACCELERATION").Points.AddXY(dt.Rows(dt.Rows.Count - 1).Item(1), dt.Rows(dt.Rows.Count - 1).Item(2))
            Chart1.Series("ACCELERATION").ToolTip = "#AXISLABEL : #VALY"
        End If


    End Sub

    ''' <summary>
    ''' Redraws the chart from the whole of dt. With Xmin or Xmax typed it plots that row range and
    ''' reports average, minimum and maximum. With both empty it runs a flight analysis (start,
    ''' peak, burnout, apogee) and plots only the flight section.
    ''' </summary>
    Sub PlotOffLine()
        HideLabels()
        Chart1.Series("ACCELERATION").Points.Clear()

        Chart1.ChartAreas("ACCELERATION").Visible = False

        '=================================== 2 CHANNELS  ======================================
        If CheckBox_Acceleration.Checked And RadioButton_Off_Line.Checked Then
            'set the [min,max] for ch1 and ch2 -----------------------------------
            If TextBox_Xmin.Text <> "" Or TextBox_Xmax.Text <> "" Then
                '============================== if xmin anx xmax are full
                If TextBox_Xmin.Text <> "" Then
                    If TextBox_Xmin.Text < 0 Then
                        x_min = 0
                    Else
                        x_min = TextBox_Xmin.Text
                    End If
                Else
                    x_min = 0
                End If
                If TextBox_Xmax.Text <> "" Then
                    If TextBox_Xmax.Text > dt.Rows.Count - 1 Then
                        x_max = dt.Rows.Count - 1
                    Else
                        x_max = TextBox_Xmax.Text
                    End If
                Else
                    x_max = dt.Rows.Count - 1
                End If
                ' Reversed limits are swapped, so Xmin 300 and Xmax 100 plot rows 100 to 300.
                If x_min > x_max Then
                    i = x_min
                    x_min = x_max
                    x_max = i
                End If

                ' Start values for the running sum and for the extremes of the chosen range.
                CH2_y_avg_abs = 0
                CH2_y_max_abs = -1000000000
                CH2_y_min_abs = 1000000000

                ' Axis limits are recomputed and reapplied for every row, so after the loop they
                ' reflect the extremes of the whole range, padded by 0.5% as in the live plot.
                For i = x_min To x_max
                    'set the [ymin ymax] for channel 2 manual ---------------------------------------
                    If TextBox_Ymin.Text <> "" Then
                        CH2_y_min = TextBox_Ymin.Text
                    Else
                        If dt.Rows(i).Item(2) < CH2_y_min_abs Then
                            CH2_y_min_abs = dt.Rows(i).Item(2)
                            CH2_y_min = CH2_y_min_abs
                            If CH2_y_min > 0 Then
                                CH2_y_min = CH2_y_min - (Math.Abs(CH2_y_min * 0.005))
                            Else
                                CH2_y_min = CH2_y_min + (Math.Abs(CH2_y_min * 0.005))
                            End If
                        Else
                            CH2_y_min = CH2_y_min_abs
                            If CH2_y_min > 0 Then
                                CH2_y_min = CH2_y_min - (Math.Abs(CH2_y_min * 0.005))
                            Else
                                CH2_y_min = CH2_y_min + (Math.Abs(CH2_y_min * 0.005))
                            End If
                        End If
                    End If
                    'set the [ymin ymax] for channel 2 manual ---------------------------------------
                    If TextBox_Ymax.Text <> "" Then
                        CH2_y_max = TextBox_Ymax.Text
                    Else
                        If dt.Rows(i).Item(2) > CH2_y_max_abs Then
                            CH2_y_max_abs = dt.Rows(i).Item(2)
                            CH2_y_max = CH2_y_max_abs
                            If CH2_y_max > 0 Then
                                CH2_y_max = CH2_y_max + (Math.Abs(CH2_y_max * 0.005))
                            Else
                                CH2_y_max = CH2_y_max - (Math.Abs(CH2_y_max * 0.005))
                            End If
                        Else
                            CH2_y_max = CH2_y_max_abs
                            If CH2_y_max > 0 Then
                                CH2_y_max = CH2_y_max + (Math.Abs(CH2_y_max * 0.005))
                            Else
                                CH2_y_max = CH2_y_max - (Math.Abs(CH2_y_max * 0.005))
                            End If
                        End If
                    End If
                    'verify that ymax is higher than ymin, if not change it
                    If CH2_y_min > CH2_y_max Then
                        temp = CH2_y_max
                        CH2_y_max = CH2_y_min
                        CH2_y_min = temp
                    End If
                    'verify that ymax is diferent than ymin, if not change it
                    If CH2_y_min = CH2_y_max Then
                        CH2_y_min = CH2_y_min - 0.01
                        CH2_y_max = CH2_y_max + 0.01
                        Chart1.ChartAreas("ACCELERATION").AxisY.Interval = Math.Round((CH2_y_max - CH2_y_min) / 5, 2)
                    Else
                        Chart1.ChartAreas("ACCELERATION").AxisY.Interval = Math.Round((CH2_y_max - CH2_y_min) / 5, 2)
                    End If
                    'find the abs max and min for this chart whol range  acceleration --------------------------------
                    If dt.Rows(i).Item(2) < CH2_y_min_abs Then CH2_y_min_abs = dt.Rows(i).Item(2)
                    If dt.Rows(i).Item(2) > CH2_y_max_abs Then CH2_y_max_abs = dt.Rows(i).Item(2)
                    'calculate the avg value ----------------------------------------------
                    CH2_y_avg_abs = CH2_y_avg_abs + dt.Rows(i).Item(2)

                    Chart1.ChartAreas("ACCELERATION").AxisY.Minimum = Math.Round(CH2_y_min, 2)
                    Chart1.ChartAreas("ACCELERATION").AxisY.Maximum = Math.Round(CH2_y_max, 2)
                    Chart1.ChartAreas("ACCELERATION").AxisY.LabelStyle.Enabled = True

                    Chart1.ChartAreas("ACCELERATION").CursorX.IsUserEnabled = True
                    Chart1.ChartAreas("ACCELERATION").CursorX.IsUserSelectionEnabled = True

                    Chart1.ChartAreas("ACCELERATION").AxisX.IntervalAutoMode = True
                    Chart1.ChartAreas("ACCELERATION").AxisX.MajorGrid.Enabled = True
                    Chart1.ChartAreas("ACCELERATION").AxisX.MinorGrid.Enabled = True
                    Chart1.ChartAreas("ACCELERATION").AxisY.MajorGrid.Enabled = True
                    Chart1.ChartAreas("ACCELERATION").AxisY.MinorGrid.Enabled = True

                    Chart1.ChartAreas("ACCELERATION").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
                    Chart1.ChartAreas("ACCELERATION").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
                    Chart1.Series("ACCELERATION").Points.AddXY(dt.Rows(i).Item(1), dt.Rows(i).Item(2))
                    Chart1.Series("ACCELERATION").ToolTip = "#AXISLABEL : #VALY"
                Next i
                Chart1.ChartAreas("ACCELERATION").Visible = True

                ' Points were cleared at the start, so the count equals x_max - x_min + 1; values
                ' 1, 2 and 6 give an average of 3.
                CH2_y_avg_abs = Math.Round(CH2_y_avg_abs / Chart1.Series("ACCELERATION").Points.Count, 2)
                CH2_y_min_abs = Math.Round(CH2_y_min_abs, 2)
                CH2_y_max_abs = Math.Round(CH2_y_max_abs, 2)
                Label_R1.Text = "Aavg=" & CH2_y_avg_abs.ToString & " g"
                Label_R5.Text = "Amin=" & CH2_y_min_abs.ToString & " g"
                Label_R9.Text = "Amax=" & CH2_y_max_abs.ToString & " g"
                Label_R2.Text = "Aavg=" & Math.Round((9.80665 * CH2_y_avg_abs), 2).ToString & " m/sec2"
                Label_R6.Text = "Amin=" & Math.Round((9.80665 * CH2_y_min_abs), 2).ToString & " m/sec2"
                Label_R10.Text = "Amax=" & Math.Round((9.80665 * CH2_y_max_abs), 2).ToString & " m/sec2"
                Label_R1.Visible = True
                Label_R5.Visible = True
                Label_R9.Visible = True
                Label_R2.Visible = True
                Label_R6.Visible = True
                Label_R10.Visible = True

            Else
                '====================================== search for all the things they want ============================
                x_min = 0
                x_max = dt.Rows.Count - 1
                dt_ch2.Clear()
                CH2_y_avg_abs = 0
                g_max_value = -1000000
                g_start_position = -1
                g_max_abs = -1000000000
                g_min_abs = 1000000000
                ' find the llunchpad as a start position
                If TextBox_Xmin.Text = "" Then
                    For i As Integer = x_min To x_max - 3
                        y1 = dt.Rows(i + 0).Item(2)
                        y2 = dt.Rows(i + 1).Item(2)
                        y3 = dt.Rows(i + 2).Item(2)
                        If y1 < y2 And y2 < y3 Then
                            g_start_position = i
                            g_start_time = dt.Rows(i).Item(1)
                            Exit For
                        End If
                    Next i
                    ' No rising triple was found. The message has only an OK button, so the method
                    ' returns here and the user has to give an X range instead.
                    If g_start_position = -1 Then
                        If MsgBox("GARVEVEL_APP WAS UNABLE TO DETECT THE START POSITION" & vbCrLf & "SET START AND END POSITION ", vbExclamation, "MESSAGE") = MsgBoxResult.Ok Then
                            Exit Sub
                        End If
                    End If
                End If

                'fiond the max g ----------------
                For i As Integer = x_min To x_max - 3
                    y1 = dt.Rows(i + 0).Item(2)
                    y2 = dt.Rows(i + 1).Item(2)
                    If (y2 < y1 And i >= g_start_position) Then
                        g_max_position = i
                        g_max_value = dt.Rows(i).Item(2)
                        g_max_time = dt.Rows(i).Item(1)
                        Exit For
                    End If
                Next

                'calculate min and max --------------------
                For i As Integer = x_min To x_max
                    If dt.Rows(i).Item(2) <= g_min_abs Then g_min_abs = dt.Rows(i).Item(2)
                    If dt.Rows(i).Item(2) >= g_max_abs Then g_max_abs = dt.Rows(i).Item(2)
                Next

                ' Burnout: the first row from the peak on whose value is 1 g or less.
                For i As Integer = g_max_position To x_max
                    y1 = dt.Rows(i + 0).Item(2)
                    If y1 <= 1 Then
                        g_burnout_position = i
                        g_burnout_time = dt.Rows(i).Item(1)
                        Exit For
                    End If
                Next

                g_average_working = 0
                ' Mean over start to burnout inclusive: start 0 and burnout 5 divide the sum of
                ' six values by 6.
                For i As Integer = g_start_position To g_burnout_position
                    g_average_working = g_average_working + dt.Rows(i + 0).Item(2)
                Next i

                g_average_working = g_average_working / (g_burnout_position - g_start_position + 1)

                'search inertial for apogee ------------------------ above 1g
                g_apogee_position = 0
                For i As Integer = g_burnout_position + 1 To x_max
                    y1 = dt.Rows(i + 0).Item(2)
                    If Math.Abs(y1) >= 1 Then
                        g_apogee_time = dt.Rows(i).Item(1)
                        g_apogee_position = i
                        Exit For
                    Else
                        g_apogee_position = 0
                    End If
                Next

                ' writting the calculations to the Labels -------------------------------
                g_max_value = Math.Round(g_max_value, 2)
                g_max_time = Math.Round(g_max_time, 2)
                g_motor_burn_time = Math.Round(g_burnout_time - g_start_time, 2)
                g_average_working = Math.Round(g_average_working, 2)
                g_apogee_time = Math.Round(g_apogee_time, 2)
                g_inertial_time = Math.Round(g_apogee_time - g_burnout_time, 2)
                g_max_abs = Math.Round(g_max_abs, 2)
                g_min_abs = Math.Round(g_min_abs, 2)

                Label_R1.Text = "Gmax=" & g_max_value.ToString & " g"
                Label_R5.Text = "Tgmax=" & g_max_time.ToString & " sec"
                Label_R9.Text = "Gavg=" & g_average_working.ToString & " g"
                Label_R2.Text = "Tburn=" & g_motor_burn_time.ToString & " sec"
                Label_R6.Text = "Tapo=" & g_apogee_time.ToString & " sec"
                Label_R10.Text = "Tiner=" & g_inertial_time.ToString & " sec"
                Label_R3.Text = "Gmaxa=" & g_max_abs.ToString & " g"
                Label_R7.Text = "Gmina=" & g_min_abs.ToString & " g"
                Label_R4.Text = "Start=" & g_start_position.ToString
                ' End shows the apogee row, or the burnout row when no apogee was found.
                If g_apogee_position = 0 Then
                    Label_R8.Text = "End=" & g_burnout_position.ToString
                Else
                    Label_R8.Text = "End=" & g_apogee_position.ToString
                End If

                Label_R1.Visible = True
                Label_R5.Visible = True
                Label_R9.Visible = True
                Label_R2.Visible = True
                If g_apogee_position <> 0 Then
                    Label_R6.Visible = True
                    Label_R10.Visible = True
                    Label_R3.Visible = True
                    Label_R7.Visible = True
                End If

                Label_R4.Visible = True
                Label_R8.Visible = True

                dt_ch2.Clear()

                ' Widens the plotted window by one row before the start and, when the table has
                ' room, ten rows after the apogee.
                If g_start_position > 1 Then g_start_position = g_start_position - 1
                If g_apogee_position < dt.Rows.Count - 10 Then g_apogee_position = g_apogee_position + 10
                ' With more than ten rows, a missing apogee (0) has just become 10, so this test
                ' falls back to plotting start to burnout.
                If g_apogee_position = 10 Then
                    For i As Integer = g_start_position To g_burnout_position
                        dt_ch2.Rows.Add(dt.Rows(i).Item(1), dt.Rows(i).Item(2))
                    Next
                Else
                    For i As Integer = g_start_position To g_apogee_position
                        dt_ch2.Rows.Add(dt.Rows(i).Item(1), dt.Rows(i).Item(2))
                    Next
                End If
                'set the [ymin ymax] for channel 2 manual ---------------------------------------
                If TextBox_Ymin.Text <> "" Then
                    CH2_y_min_abs = TextBox_Ymin.Text
                Else
                    CH2_y_min_abs = g_min_abs
                End If
                If TextBox_Ymax.Text <> "" Then
                    CH2_y_max_abs = TextBox_Ymax.Text
                Else
                    CH2_y_max_abs = g_max_abs
                    CH2_y_max_abs = CH2_y_max_abs + (CH2_y_max_abs * 0.005)
                End If
                'verify that ymax is higher than ymin, if not change it
                If CH2_y_min_abs > CH2_y_max_abs Then
                    temp = CH2_y_max_abs
                    CH2_y_max_abs = CH2_y_min_abs
                    CH2_y_min_abs = temp
                End If
                'verify that ymax is diferent than ymin, if not change it
                If CH2_y_min_abs = CH2_y_max_abs Then
                    CH2_y_min_abs = CH2_y_min_abs - 1
                    CH2_y_max_abs = CH2_y_max_abs + 1
                    Chart1.ChartAreas("ACCELERATION").AxisY.Interval = Math.Round((CH2_y_max_abs - CH2_y_min_abs) / 5, 2)
                Else
                    Chart1.ChartAreas("ACCELERATION").AxisY.Interval = Math.Round((CH2_y_max_abs - CH2_y_min_abs) / 5, 2)
                End If
                Chart1.ChartAreas("ACCELERATION").AxisY.Minimum = Math.Round(CH2_y_min_abs, 2)
                Chart1.ChartAreas("ACCELERATION").AxisY.Maximum = Math.Round(CH2_y_max_abs, 2)
                Chart1.ChartAreas("ACCELERATION").AxisY.LabelStyle.Enabled = True

                Chart1.ChartAreas("ACCELERATION").CursorX.IsUserEnabled = True
                Chart1.ChartAreas("ACCELERATION").CursorX.IsUserSelectionEnabled = True

                Chart1.ChartAreas("ACCELERATION").AxisX.IntervalAutoMode = True
                Chart1.ChartAreas("ACCELERATION").AxisX.MajorGrid.Enabled = True
                Chart1.ChartAreas("ACCELERATION").AxisX.MinorGrid.Enabled = True
                Chart1.ChartAreas("ACCELERATION").AxisY.MajorGrid.Enabled = True
                Chart1.ChartAreas("ACCELERATION").AxisY.MinorGrid.Enabled = True

                Chart1.ChartAreas("ACCELERATION").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
                Chart1.ChartAreas("ACCELERATION").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All

                ' Binds the X and Y columns of dt_ch2; the empty string adds no other bound
                ' properties.
                Chart1.Series("ACCELERATION").Points.DataBind(dt_ch2.DefaultView, "X", "Y", "")
                Chart1.Series("ACCELERATION").ToolTip = "#AXISLABEL : #VALY"
                Chart1.ChartAreas("ACCELERATION").Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Apply button doubles as a state flag: its text reads APPLY when idle and STOP during a
    ''' live session. Each mode branch runs only while the text is APPLY.
    ''' </summary>
    Private Sub Button_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Apply.Click
        'if button apply is selected
        If RadioButton_Real_Time.Checked And Button_Apply.Text = "APPLY" Then
            ' Live branch: sends command 1 now and again every 250 ms from Timer1, and sets
            ' apply_button so that OnRead parses the replies.
            realtime = 0
            BufferOut(0) = &H0
            BufferOut(1) = &H1
            hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Timer1.Interval = 250
            Timer1.Enabled = True
            Button_Apply.Text = "STOP"
            apply_button = 1
            'if data logger -------------------------------------------------------------------
        ElseIf RadioButton_DL_Data.Checked And Button_Apply.Text = "APPLY" Then
            realtime = 0
            If TextBox_Input.Text <> "" Or TextBox_Output.Text <> "" Then
                If MsgBox("INPUT AND/OR OUTPUT NOT EMPTY", vbExclamation, "MESSAGE") = MsgBoxResult.Ok Then
                    Exit Sub
                End If
            End If

            Button_Save.Enabled = False
            Button_Open.Enabled = False
            Button_Plot.Enabled = False
            Button_Apply.Enabled = False
            ProgressBar1.Value = 0
            ProgressCounter = 0
            apply_button = 1
            ' Each pass requests one record with command 2, then processes pending window messages
            ' with DoEvents until PortDataReceived sets DataReceived. The exit below stops after
            ' 8160 requests, before i reaches its upper bound.
            For i = 0 To 8160
                DataReceived = 0
                BufferOut(0) = &H0
                BufferOut(1) = &H2
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Do Until DataReceived = 1
                    Application.DoEvents()
                Loop
                'Progress bar
                ProgressCounter = ProgressCounter + 1
                ' After the 8160th record, command 9 is sent and the buttons are re-enabled.
                If ProgressCounter = 8160 Then
                    DataReceived = 0
                    BufferOut(0) = &H0
                    BufferOut(1) = &H9
                    hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                    Button_Save.Enabled = True
                    Button_Open.Enabled = True
                    Button_Plot.Enabled = True
                    Button_Apply.Enabled = True
                    Exit For
                End If

                ' 81 requests per percent: 4050 records show 50, and from 8100 on the bar is held
                ' at 100.
                If (ProgressCounter / 81) < 100 Then ProgressBar1.Value = ProgressCounter / 81 Else ProgressBar1.Value = 100
            Next i
            ' Clearing apply_button stops further reports from becoming rows.
            apply_button = 0
            Thread.Sleep(1000)
            ProgressBar1.Value = 0
            Label_Status.Text = "DL COMPLETE"
            '==============================================  format =========================================
        ElseIf RadioButton_Format.Checked And Button_Apply.Text = "APPLY" Then
            If MsgBox("FORMAT MEMORY - ARE YOU SURE", vbQuestion + vbOKCancel + vbCritical, "ATTENTION") = vbCancel Then
                Exit Sub
            End If
            realtime = 0
            Button_Save.Enabled = False
            Button_Open.Enabled = False
            Button_Plot.Enabled = False
            Button_Apply.Enabled = False
            ProgressBar1.Value = 0
            ProgressCounter = 0
            For i = 0 To 254
                Thread.Sleep(20)
                BufferOut(0) = &H0
                BufferOut(1) = &H3
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                'Progress bar
                ProgressCounter = ProgressCounter + 1
                If (ProgressCounter / 2) < 100 Then ProgressBar1.Value = ProgressCounter / 2 Else ProgressBar1.Value = 100
            Next i
            Button_Save.Enabled = True
            Button_Open.Enabled = True
            Button_Plot.Enabled = True
            Button_Apply.Enabled = True
            ProgressBar1.Value = 0
            Label_Status.Text = "FORMAT COMPLETE"
            '======================================= CALIBRATION ===========================================
        ElseIf RadioButton_CALIBRATION.Checked And Button_Apply.Text = "APPLY" Then
            realtime = 0
            If MsgBox("PLACE THE ACCELEROMETER AT 0 DEG" & vbCrLf & "USB PORT PONTS DOWN" & vbCrLf & "PRESS OK WHEN READY", vbQuestion + vbOKCancel + vbCritical, "ATTENTION") = vbCancel Then
                BufferOut(0) = &H0
                BufferOut(1) = &H9
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Exit Sub
            Else
                BufferOut(0) = &H0
                BufferOut(1) = &H4
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Thread.Sleep(500)
            End If

            If MsgBox("PLACE THE ACCELEROMETER AT 90 DEG" & vbCrLf & "USB PORT PONTS RIGHT" & vbCrLf & "PRESS OK WHEN READY", vbQuestion + vbOKCancel + vbCritical, "ATTENTION") = vbCancel Then
                BufferOut(0) = &H0
                BufferOut(1) = &H9
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Exit Sub
            Else
                BufferOut(0) = &H0
                BufferOut(1) = &H5
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Thread.Sleep(500)
            End If

            If MsgBox("PLACE THE ACCELEROMETER AT 180 DEG" & vbCrLf & "USB PORT PONTS UP" & vbCrLf & "PRESS OK WHEN READY", vbQuestion + vbOKCancel + vbCritical, "ATTENTION") = vbCancel Then
                BufferOut(0) = &H0
                BufferOut(1) = &H9
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Exit Sub
            Else
                BufferOut(0) = &H0
                BufferOut(1) = &H6
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Thread.Sleep(500)
            End If

            If MsgBox("PLACE THE ACCELEROMETER AT 270 DEG" & vbCrLf & "USB PORT PONTS LEFT" & vbCrLf & "PRESS OK WHEN READY", vbQuestion + vbOKCancel + vbCritical, "ATTENTION") = vbCancel Then
                BufferOut(0) = &H0
                BufferOut(1) = &H9
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Exit Sub
            Else
                BufferOut(0) = &H0
                BufferOut(1) = &H7
                hidWriteEx(VendorID1, ProductID1, BufferOut(0))
                Thread.Sleep(500)
            End If
            ' The closing message has only an OK button, so this exit always runs.
            If MsgBox("CALIBRATION IS COMPLETED", vbExclamation, "ATTENTION") = vbOK Then
                Exit Sub
            End If
        ElseIf Button_Apply.Text = "STOP" Then
            realtime = 0
            Timer1.Enabled = False
            Thread.Sleep(5)
            BufferOut(0) = &H0
            BufferOut(1) = &H9
            hidWriteEx(VendorID1, ProductID1, BufferOut(0))
            Button_Apply.Text = "APPLY"
            apply_button = 0
            sw.Close()
        End If
    End Sub

    ''' <summary>
    ''' Header and footer lines begin with an apostrophe, which Button_Open skips, so a saved file
    ''' can be reloaded.
    ''' </summary>
    Private Sub Button_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Save.Click
        SaveString = "'*****************************************************************************" & vbCrLf & _
        "'**************************** GARVEVEL APP v.1.00 ***************************" & vbCrLf & _
        "'                                                                           **" & vbCrLf & _
        "'    GARVEVEL APP - SMALL ACCELEROMETER                                    **" & vbCrLf & _
        "'*****************************************************************************" & vbCrLf & _
        "'*****************************************************************************" & vbCrLf & _
        "'" & vbCrLf & _
        "'" & vbCrLf & _
        "'*****************************************************************************" & vbCrLf & _
        "'*********************************** DEVICE **********************************" & vbCrLf & _
        "'SMALL ACCELEROMETER" & vbCrLf & _
        "'*****************************************************************************" & vbCrLf & _
        "'*********************************** OUTPUT DATA *****************************" & vbCrLf
        temp_string_array = TextBox_Output.Lines
        ' The last element of Lines is the empty text after the final newline that
        ' PortDataReceived appends, so the loop stops one short of UBound.
        For i = 0 To UBound(temp_string_array) - 1
            SaveString = SaveString & temp_string_array(i) & vbCrLf
        Next i
        SaveString = SaveString & "'*********************************** END OF DATA *****************************" & vbCrLf & _
        "'*****************************************************************************"

        saveFileDialog1.InitialDirectory = System.IO.Directory.GetCurrentDirectory
        saveFileDialog1.Filter = "TXT Files (*.txt*)|*.txt"
        ' False overwrites any existing file instead of appending.
        If (saveFileDialog1.ShowDialog = DialogResult.OK) Then _
            My.Computer.FileSystem.WriteAllText(saveFileDialog1.FileName, SaveString, False)
    End Sub

    ''' <summary>
    ''' Clears the data but keeps the selected modes and typed settings. counter and the live
    ''' extremes return to their start values, so a new recording starts at row 0.
    ''' </summary>
    Private Sub Button_Clear_Input_output_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Clear_Input_output.Click
        If MsgBox("ATTENTION INPUT/OUTPUT DATA WILL BE LOST", vbYesNo + vbCritical + vbQuestion, "RESET") = vbYes Then
            dt.Clear()
            TextBox_Output.Clear()
            TextBox_Input.Clear()
            HideLabels()
            Chart1.ChartAreas("ACCELERATION").Visible = False
            sw.Close()
            counter = 0
            CH2_live_y_min = 10000000000
            CH2_live_y_max = -10000000000
            CH2_live_y_min_abs = 10000000000
            CH2_live_y_max_abs = -10000000000
        End If
    End Sub

    ''' <summary>
    ''' Reloads a saved or logged text file through the same path as device reports, and selects
    ''' Off-line mode so that Plot analyses it afterwards.
    ''' </summary>
    Private Sub Button_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Open.Click
        Dim strpath As String
        Dim reader As StreamReader = Nothing
        'open text file
        If TextBox_Input.Text <> "" Or TextBox_Output.Text <> "" Then
            If MsgBox("INPUT AND/OR OUTPUT NOT EMPTY", vbExclamation, "MESSAGE") = MsgBoxResult.Ok Then
                Exit Sub
            End If
        End If
        OpenFileDialog1.Title = "Please Select a File"
        OpenFileDialog1.InitialDirectory = System.IO.Directory.GetCurrentDirectory
        OpenFileDialog1.Filter = "TXT Files (*.txt*)|*.txt"
        'If the user clicks OK in the dialog box and selects a file
        Try
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                RadioButton_Real_Time.Checked = False
                RadioButton_Off_Line.Checked = True
                strpath = OpenFileDialog1.FileName
                reader = New StreamReader(strpath)
                ' Seeded with an apostrophe so the first pass only reads the first line. The loop
                ' ends at end of file, where ReadLine returns Nothing, which equals "" in VB, and
                ' also at the first blank line.
                line = "''''"
                Do Until line = ""
                    Application.DoEvents()
                    If Not Strings.Left(line, 1) = "'" Then
                        ' A saved line "counter;time;value;" splits into four fields. Moving time
                        ' and value down rebuilds "time;value;" plus a newline, the layout
                        ' PortDataReceived expects from the device. The old counter is dropped and
                        ' rows are renumbered from the current counter.
                        CH = line.Split(StringSeparators, StringSplitOptions.None)
                        CH(0) = CH(1)
                        CH(1) = CH(2)
                        line = CH(0) & ";" & CH(1) & ";" & vbCrLf
                        TempBuffer = System.Text.Encoding.ASCII.GetBytes(line)
                        ' The value is scaled again by the current kraw and araw, so leaving both
                        ' boxes empty reloads it unchanged; a stored 2.45 with kraw 0.01 becomes
                        ' 0.02.
                        PortDataReceived()
                        line = reader.ReadLine
                    Else
                        line = reader.ReadLine
                    End If

                Loop
                reader.Close()
            End If
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            MsgBox("CAN NOT OPEN THE FILE." & vbCrLf & vbCrLf & vbCrLf & ex.Message, , "ERROR")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the screen area covered by the window, so anything overlapping it is captured too.
    ''' The file name uses date and time parts without zero padding, and the folder is then opened
    ''' in Explorer.
    ''' </summary>
    Private Sub Button_Image_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Image.Click
        Dim MyBMP As New Bitmap(Me.Width, Me.Height, Imaging.PixelFormat.Format32bppArgb)
        Dim MyGraphics As Graphics = Graphics.FromImage(MyBMP)
        MyGraphics.CopyFromScreen(Me.Location.X, Me.Location.Y, 0, 0, Me.Size, CopyPixelOperation.SourceCopy)
        MyBMP.Save(System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, "SMALL_ACCELEROMETER_" & Date.Now.Year & "_" & Date.Now.Month & "_" & Date.Now.Day & "_" & Date.Now.Hour & "_" & Date.Now.Minute & "_" & Date.Now.Second & ".jpg"), System.Drawing.Imaging.ImageFormat.Jpeg)
        MyGraphics.Dispose()
        MyBMP.Dispose()
        System.Diagnostics.Process.Start("explorer.exe", System.IO.Directory.GetCurrentDirectory)
    End Sub

    ''' <summary>
    ''' Green is set only by OnPlugged for the matching device. The status then reads CONNECTED
    ''' unless data is already loaded, in which case the OK-only message returns first.
    ''' </summary>
    Private Sub Button_Small_Accelerometer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Small_ACCELEROMETER.Click
        If Button_Small_ACCELEROMETER.BackColor = Color.Green Then
            If TextBox_Input.Text <> "" Or TextBox_Output.Text <> "" Then
                If MsgBox("INPUT AND/OR OUTPUT NOT EMPTY", vbExclamation, "MESSAGE") = MsgBoxResult.Ok Then
                    Exit Sub
                End If
            End If
            Label_Status.Text = "CONNECTED"
        End If
    End Sub

    ''' <summary>
    ''' Full reset: besides the data, it clears the mode radio buttons, the calibration and axis
    ''' boxes and the grid checkboxes. It also returns the button and flags to idle, ending the
    ''' Apply state without sending any command to the device.
    ''' </summary>
    Private Sub Button_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Reset.Click
        If MsgBox("ATTENTION ALL DATA WILL BE LOST", vbYesNo + vbCritical + vbQuestion, "RESET") = vbYes Then
            'clear the tables and the chart
            Button_Apply.Text = "APPLY"
            dt.Clear()
            sw.Close()
            Chart1.Series("ACCELERATION").Points.Clear()
            counter = 0
            TextBox_Input.Clear()
            TextBox_Output.Clear()
            RadioButton_DL_Data.Checked = False
            RadioButton_Format.Checked = False
            RadioButton_Off_Line.Checked = False
            RadioButton_Real_Time.Checked = False
            TextBox_Araw.Clear()
            TextBox_Kraw.Clear()
            TextBox_Xmin.Clear()
            TextBox_Xmax.Clear()
            TextBox_Ymin.Clear()
            TextBox_Ymax.Clear()
            CheckBox_X_MagorGrid.Checked = False
            CheckBox_X_MinorGrid.Checked = False
            CheckBox_Y_MagorGrid.Checked = False
            CheckBox_Y_MinorGrid.Checked = False
            HideLabels()
            Chart1.ChartAreas("ACCELERATION").Visible = False
            apply_button = 0
            realtime = 0
            CH2_live_y_min = 10000000000
            CH2_live_y_max = -10000000000
            CH2_live_y_min_abs = 10000000000
            CH2_live_y_max_abs = -10000000000
        End If
    End Sub

    ''' <summary>
    ''' Chooses live or off-line plotting; setting realtime here is what lets
    ''' TextBox_Output_TextChanged add live points.
    ''' </summary>
    Private Sub Button_Plot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Plot.Click
        If RadioButton_Real_Time.Checked Then
            realtime = 1
            PlotRealTime()
        Else
            realtime = 0
            PlotOffLine()
        End If
    End Sub

    ''' <summary>
    ''' MouseClick fires after the check state has changed, so the grid follows the new state;
    ''' toggling the box from the keyboard does not raise MouseClick.
    ''' </summary>
    Private Sub CheckBox_X_MagorGrid_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles CheckBox_X_MagorGrid.MouseClick
        If CheckBox_X_MagorGrid.Checked Then
            Chart1.ChartAreas("ACCELERATION").AxisX.MajorGrid.Enabled = True
        Else
            Chart1.ChartAreas("ACCELERATION").AxisX.MajorGrid.Enabled = False
        End If
    End Sub

    Private Sub CheckBox_X_MinorGrid_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles CheckBox_X_MinorGrid.MouseClick
        If CheckBox_X_MinorGrid.Checked Then
            Chart1.ChartAreas("ACCELERATION").AxisX.MinorGrid.Enabled = True
        Else
            Chart1.ChartAreas("ACCELERATION").AxisX.MinorGrid.Enabled = False
        End If
    End Sub

    Private Sub CheckBox_Y_MagorGrid_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles CheckBox_Y_MagorGrid.MouseClick
        If CheckBox_Y_MagorGrid.Checked Then
            Chart1.ChartAreas("ACCELERATION").AxisY.MajorGrid.Enabled = True
        Else
            Chart1.ChartAreas("ACCELERATION").AxisY.MajorGrid.Enabled = False
        End If
    End Sub

    Private Sub CheckBox_Y_MinorGrid_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles CheckBox_Y_MinorGrid.MouseClick
        If CheckBox_Y_MinorGrid.Checked Then
            Chart1.ChartAreas("ACCELERATION").AxisY.MinorGrid.Enabled = True
        Else
            Chart1.ChartAreas("ACCELERATION").AxisY.MinorGrid.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Resends command 1 on every tick while real-time is selected; choosing another mode pauses
    ''' the requests without stopping the timer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If RadioButton_Real_Time.Checked Then
            BufferOut(0) = &H0
            BufferOut(1) = &H1
            hidWriteEx(VendorID1, ProductID1, BufferOut(0))
        End If
    End Sub
End Class
