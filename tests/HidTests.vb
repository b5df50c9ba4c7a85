Imports System.IO
Imports Xunit

Public Class HidTests
    Inherits FormTest

    Public Sub New()
        ' Three memory records in the form time;raw; with raw values 100, 250 and -40, used by the
        ' live readings and by the download.
        MyBase.New("0.00;100;", "0.05;250;", "0.10;-40;")
        Open()
    End Sub

    <Fact>
    Public Sub PlugTurnsTheButtonGreenAndUnplugBrown()
        Dim memory = File.ReadAllLines(Logger)
        ' Deleting the file fires the watcher's Deleted event, which posts unplugged and changed;
        ' writing the file back fires Created, which posts plugged.
        File.Delete(Logger)
        WaitUntil(Function() Form.Button_Small_ACCELEROMETER.BackColor = Color.Brown)
        Run(Sub() Form.Button_Small_ACCELEROMETER.PerformClick())
        ' While the logger is unplugged, pressing its button leaves the status label empty.
        Assert.Equal("", Run(Function() Form.Label_Status.Text))
        File.WriteAllLines(Logger, memory)
        WaitUntil(Function() Form.Button_Small_ACCELEROMETER.BackColor = Color.Green)
    End Sub

    <Fact>
    Public Sub ConnectShowsConnectedOnlyWithEmptyBoxes()
        Dim seen = Answering(Sub()
                                 Form.TextBox_Input.Text = "x"
                                 Form.Button_Small_ACCELEROMETER.PerformClick()
                             End Sub, "OK")
        Assert.Equal({"MESSAGE: INPUT AND/OR OUTPUT NOT EMPTY"}, seen)
        Assert.Equal("", Run(Function() Form.Label_Status.Text))
        Run(Sub()
                Form.TextBox_Input.Clear()
                Form.Button_Small_ACCELEROMETER.PerformClick()
            End Sub)
        Assert.Equal("CONNECTED", Run(Function() Form.Label_Status.Text))
    End Sub

    <Fact>
    Public Sub RealTimeCalibratesEachReadingUntilStop()
        Run(Sub()
                Form.TextBox_Kraw.Text = "0.333"
                Form.RadioButton_Real_Time.Checked = True
                Form.Button_Apply.PerformClick()
            End Sub)
        Assert.Equal("STOP", Run(Function() Form.Button_Apply.Text))
        WaitUntil(Function() Form.TextBox_Output.Lines.Length > 3)
        Run(Sub() Form.Button_Apply.PerformClick())

        Assert.Equal("APPLY", Run(Function() Form.Button_Apply.Text))
        ' Each live reading is requested with command 1, and STOP sends command 9 last.
        Assert.Equal("9", Sent().Last())
        Assert.All(Sent().Take(3), Sub(command) Assert.Equal("1", command))
        Dim rows = Run(Function() Form.TextBox_Output.Lines)
        ' Each value is Kraw times the raw reading: 0.333 × 100 = 33.3, 0.333 × 250 = 83.25 and
        ' 0.333 × -40 = -13.32; the time field is the clock as hh:mm:ss.
        Dim expected = {"0;(\d\d:\d\d:\d\d);33.3;", "1;(\d\d:\d\d:\d\d);83.25;", "2;(\d\d:\d\d:\d\d);-13.32;"}
        For index = 0 To 2
            Assert.Matches("^" & expected(index) & "$", rows(index))
        Next
        Assert.Equal(rows.Take(3), File.ReadAllLines(Path.Combine(Folder, "temp.log")).Skip(1).Take(3))
    End Sub

    <Fact>
    Public Sub DownloadBringsTheMemoryDownCalibrated()
        Dim seen = Answering(Sub()
                                 Form.TextBox_Output.Text = "x"
                                 Form.RadioButton_DL_Data.Checked = True
                                 Form.Button_Apply.PerformClick()
                             End Sub, "OK")
        Assert.Equal({"MESSAGE: INPUT AND/OR OUTPUT NOT EMPTY"}, seen)
        ' The message stops the download before any command reaches the logger.
        Assert.Empty(Sent())

        Run(Sub()
                Form.TextBox_Output.Clear()
                Form.TextBox_Kraw.Text = "0.5"
                Form.TextBox_Araw.Text = "1"
                Form.Button_Apply.PerformClick()
            End Sub)
        Run(Sub()
                ' Each reply report is padded with zero bytes after its line break, so the rows
                ' are trimmed of them; the fourth record is past the file's three lines and comes
                ' back as "0;0;".
                Assert.Equal({"0.00;100;", "0.05;250;", "0.10;-40;", "0;0;"}, Form.TextBox_Input.Lines.Take(4).Select(Function(row) row.Trim(ChrW(0))))
                ' Each value is raw × Kraw + Araw: 100 × 0.5 + 1 = 51, 250 × 0.5 + 1 = 126, -40 ×
                ' 0.5 + 1 = -19, and the empty record gives 0 × 0.5 + 1 = 1.
                Assert.Equal({"0;0.00;51;", "1;0.05;126;", "2;0.10;-19;", "3;0;1;"}, Form.TextBox_Output.Lines.Take(4))
                Assert.Equal("DL COMPLETE", Form.Label_Status.Text)
                Assert.True(Form.Button_Apply.Enabled)
            End Sub)
        ' One command 2 per record: the download reads all 8160 records of memory, not only the
        ' written ones.
        Assert.Equal(8160, Sent().Count(Function(command) command = "2"))
        Assert.Equal("9", Sent().Last())
    End Sub

    <Fact>
    Public Sub FormatErasesTheMemoryAfterOk()
        Run(Sub() Form.RadioButton_Format.Checked = True)
        Answering(Sub() Form.Button_Apply.PerformClick(), "Cancel")
        Assert.Empty(Sent())

        Dim seen = Answering(Sub() Form.Button_Apply.PerformClick(), "OK")
        Assert.Equal({"ATTENTION: FORMAT MEMORY - ARE YOU SURE"}, seen)
        ' 255 erase commands, one per block: 8160 records / 32 records per block = 255; Cancel
        ' before this sent nothing.
        Assert.Equal(Enumerable.Repeat("3", 255), Sent())
        Assert.Equal("FORMAT COMPLETE", Run(Function() Form.Label_Status.Text))

        Run(Sub()
                Form.RadioButton_DL_Data.Checked = True
                Form.Button_Apply.PerformClick()
            End Sub)
        ' After the format, every record is erased, so the stub answers each read with "0;0;".
        Assert.Equal({"0;0;0;", "1;0;0;", "2;0;0;"}, Run(Function() Form.TextBox_Output.Lines.Take(3).ToArray()))
    End Sub

    <Fact>
    Public Sub CalibrationSendsTheFourPositionsOrStopsAtCancel()
        Run(Sub() Form.RadioButton_CALIBRATION.Checked = True)
        Dim seen = Answering(Sub() Form.Button_Apply.PerformClick(), "OK", "OK", "OK", "OK", "OK")
        ' Five OKs answer the four position dialogs, each sending one of the commands 4 to 7, and
        ' then the closing message.
        Assert.Equal({"4", "5", "6", "7"}, Sent())
        Assert.Equal("ATTENTION: CALIBRATION IS COMPLETED", seen.Last())

        Answering(Sub() Form.Button_Apply.PerformClick(), "OK", "Cancel")
        ' The first OK sends command 4; Cancel at the next dialog sends 9 and ends the
        ' calibration.
        Assert.Equal({"4", "5", "6", "7", "4", "9"}, Sent())
    End Sub

    <Fact>
    Public Sub ClosingTheWindowDisconnects()
        ' &H8000 + 200 is the HID event message, and WParam 3 is the changed event; FilterMessage
        ' returns True only while a registered filter claims the message.
        Dim hidEvent = Function() Application.FilterMessage(Message.Create(IntPtr.Zero, &H8000 + 200, New IntPtr(3), IntPtr.Zero))
        Assert.True(Run(hidEvent))
        Run(Sub() Form.Close())
        ' Form is cleared so that the harness's Dispose does not close the window a second time.
        Form = Nothing
        Assert.False(Run(hidEvent))
    End Sub
End Class
