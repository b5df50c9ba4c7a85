Imports System.IO
Imports Xunit

''' <summary>
''' The constructor puts one record in the logger's memory, and Open returns only once the plugged
''' event has turned the logger button green.
''' </summary>
Public Class FileTests
    Inherits FormTest

    Public Sub New()
        MyBase.New("0.00;100;")
        Open()
    End Sub

    <Fact>
    Public Sub SaveWritesTheHeaderTheRowsAndTheEnd()
        Load("0;0.0;1.5;", "1;0.1;-2;")
        Dim saved = Path.Combine(Folder, "flight.txt")
        Answering(Sub() Form.Button_Save.PerformClick(), saved)
        Dim lines = File.ReadAllLines(saved)
        ' 17 lines are the 13 header lines that start with an apostrophe, the two rows at indexes
        ' 13 and 14, the end line at index 15 and one line after it.
        Assert.Equal(17, lines.Length)
        Assert.All(lines.Take(13), Sub(line) Assert.StartsWith("'", line))
        Assert.Equal("'SMALL ACCELEROMETER", lines(10))
        Assert.Equal({"0;0.0;1.5;", "1;0.1;-2;"}, lines.Skip(13).Take(2))
        Assert.Equal("'*********************************** END OF DATA *****************************", lines(15))
    End Sub

    <Fact>
    Public Sub OpenLoadsTheRowsWithFreshIndexesOffLine()
        Run(Sub() Form.RadioButton_Real_Time.Checked = True)
        ' The lines that start with an apostrophe are not loaded as rows, and the indexes 5 and 9
        ' become 0 and 1; the empty last entry of Lines follows the final line break.
        Load("'header", "5;0.0;1.5;", "9;0.1;-2;", "'end")
        Run(Sub()
                Assert.Equal({"0;0.0;1.5;", "1;0.1;-2;", ""}, Form.TextBox_Output.Lines)
                Assert.True(Form.RadioButton_Off_Line.Checked)
                Assert.False(Form.RadioButton_Real_Time.Checked)
            End Sub)
        ' The loaded rows do not go into temp.log, which keeps a single line.
        Assert.Single(File.ReadAllLines(Path.Combine(Folder, "temp.log")))

        ' With the output box filled, OPEN shows this message rather than a file dialog, so the
        ' single answer OK closes it and the three lines stay.
        Dim seen = Answering(Sub() Form.Button_Open.PerformClick(), "OK")
        Assert.Equal({"MESSAGE: INPUT AND/OR OUTPUT NOT EMPTY"}, seen)
        Assert.Equal(3, Run(Function() Form.TextBox_Output.Lines.Length))
    End Sub

    <Fact>
    Public Sub OpenStopsAtABadRowAndKeepsTheRowsBefore()
        Dim bad = Path.Combine(Folder, "bad.txt")
        ' The second line has no fields, so loading stops there and the third row is never read.
        File.WriteAllLines(bad, {"0;0.0;1.5;", "broken", "2;0.2;3;"})
        Dim seen = Answering(Sub() Form.Button_Open.PerformClick(), bad, "OK")
        Assert.StartsWith("ERROR: CAN NOT OPEN THE FILE.", seen.Last())
        Assert.Equal({"0;0.0;1.5;", ""}, Run(Function() Form.TextBox_Output.Lines))
    End Sub

    <Fact>
    Public Sub ImageSavesTheWindowAndShowsTheFolder()
        Dim explorer = Path.Combine(Folder, "bin", "explorer.exe")
        Directory.CreateDirectory(Path.GetDirectoryName(explorer))
        ' The script stands in for explorer.exe: it writes the argument it gets to the file shown,
        ' which tells the test which folder the form asked to show.
        File.WriteAllText(explorer, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & Folder & "/shown""" & vbLf)
        Process.Start("chmod", "+x " & explorer).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(explorer) & ":" & Environment.GetEnvironmentVariable("PATH"))

        Run(Sub()
                Form.Location = Point.Empty
                Form.Button_Image.PerformClick()
            End Sub)
        Dim picture = Directory.GetFiles(Folder, "SMALL_ACCELEROMETER_*.jpg").Single()
        ' The name ends with a four-digit field and five more fields of one or two digits, with no
        ' zero padding.
        Assert.Matches("^SMALL_ACCELEROMETER_\d{4}(_\d{1,2}){5}\.jpg$", Path.GetFileName(picture))
        Using image = System.Drawing.Image.FromFile(picture)
            Assert.Equal(Run(Function() Form.Size), image.Size)
        End Using
        ' The script runs as its own process, so its file can appear only after the click returns.
        WaitUntil(Function() File.Exists(Path.Combine(Folder, "shown")))
        Assert.Equal(Folder, File.ReadAllText(Path.Combine(Folder, "shown")).Trim())
    End Sub
End Class
