Imports System.Reflection
Imports System.Windows.Forms.DataVisualization.Charting
Imports Xunit

''' <summary>
''' Drives the plotting form through its text boxes, radio buttons and buttons, then checks the
''' chart area, the "ACCELERATION" series points and the result labels. Before each test, the
''' constructor hands three rows to the base class and opens the form. The live-plot test expects
''' its extremes to come from those three rows. Data rows are fed with Load, Plot sets the axis
''' bounds and clicks the plot button, and Answering answers message boxes. Every other form read or
''' write happens inside Run.
''' </summary>
Public Class PlotTests
    Inherits FormTest

    Public Sub New()
        MyBase.New("0.00;100;", "0.05;250;", "0.10;-40;")
        Open()
    End Sub

    Private ReadOnly Property Area As ChartArea
        Get
            Return Form.Chart1.ChartAreas("ACCELERATION")
        End Get
    End Property

    Private ReadOnly Property Points As DataPointCollection
        Get
            Return Form.Chart1.Series("ACCELERATION").Points
        End Get
    End Property

    ''' <summary>
    ''' Keeps the argument order and drops hidden labels, so one assertion checks both which labels
    ''' are visible and what they say.
    ''' </summary>
    Private Function Shown(ByVal ParamArray labels As Label()) As String()
        Return labels.Where(Function(label) label.Visible).Select(Function(label) label.Text).ToArray()
    End Function

    ''' <summary>
    ''' All four bounds and the click share one Run, so the click reads the new values; the Y bounds
    ''' default to empty text.
    ''' </summary>
    Private Sub Plot(ByVal xMin As String, ByVal xMax As String, Optional ByVal yMin As String = "", Optional ByVal yMax As String = "")
        Run(Sub()
                Form.TextBox_Xmin.Text = xMin
                Form.TextBox_Xmax.Text = xMax
                Form.TextBox_Ymin.Text = yMin
                Form.TextBox_Ymax.Text = yMax
                Form.Button_Plot.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub RangePlotDrawsTheRowsWithAverageMinAndMax()
        ' The third field holds g values 1 to 6 at times 0.0 to 0.5.
        Load("0;0.0;1;", "1;0.1;2;", "2;0.2;3;", "3;0.3;4;", "4;0.4;5;", "5;0.5;6;")
        Plot("1", "3")
        Run(Sub()
                Assert.True(Area.Visible)
                Assert.Equal({"0.1", "0.2", "0.3"}, Points.Select(Function(p) p.AxisLabel))
                ' The rows with the first field 1 to 3 carry g values 2, 3 and 4, giving avg 3,
                ' min 2 and max 4. The m/sec2 values match these times 9.80665, for example 3 ×
                ' 9.80665 = 29.41995, shown as 29.42. Label_R3 is passed but no string is expected
                ' for it, so it must stay hidden.
                Assert.Equal({"Aavg=3 g", "Amin=2 g", "Amax=4 g", "Aavg=29.42 m/sec2", "Amin=19.61 m/sec2", "Amax=39.23 m/sec2"},
                             Shown(Form.Label_R1, Form.Label_R5, Form.Label_R9, Form.Label_R2, Form.Label_R6, Form.Label_R10, Form.Label_R3))
            End Sub)

        ' X bounds outside the data still keep all six rows, and the typed Y bounds become the
        ' axis limits unchanged.
        Plot("-2", "99", "-10", "20")
        Run(Sub()
                Assert.Equal(6, Points.Count)
                Assert.Equal(-10, Area.AxisY.Minimum)
                Assert.Equal(20, Area.AxisY.Maximum)
            End Sub)
    End Sub

    <Fact>
    Public Sub FlightAnalysisFindsLaunchBurnoutAndApogee()
        ' There are 25 rows: a rise to a 9 g peak, a drop below zero, then a flat 1 g tail; times
        ' are index / 10.
        Dim flight = {1, 1, 1, 2, 3, 9, 5, 0.5, -0.5, -0.5, 2}.Concat(Enumerable.Repeat(1.0, 14)).ToArray()
        Load(flight.Select(Function(g, index) index & ";" & index / 10 & ";" & g & ";").ToArray())
        ' Off-line mode with empty X bounds lets the form pick the plotted range itself.
        Run(Sub() Form.RadioButton_Off_Line.Checked = True)
        Plot("", "")
        Run(Sub()
                Assert.Equal({"Gmax=9 g", "Tgmax=0.5 sec", "Gavg=3.42 g", "Tburn=0.5 sec", "Tapo=1 sec", "Tiner=0.3 sec",
                              "Gmaxa=9 g", "Gmina=-0.5 g", "Start=2", "End=10"},
                             Shown(Form.Label_R1, Form.Label_R5, Form.Label_R9, Form.Label_R2, Form.Label_R6, Form.Label_R10,
                                   Form.Label_R3, Form.Label_R7, Form.Label_R4, Form.Label_R8))
                ' Twenty points labelled 0.1 to 2 are expected, so the rows at times 0 and after 2
                ' are not drawn.
                Assert.Equal(Enumerable.Range(1, 20).Select(Function(index) (index / 10).ToString()), Points.Select(Function(p) p.AxisLabel))
                Assert.True(Area.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub FlightAnalysisWithoutLaunchPlotsNothing()
        Load("0;0.0;1;", "1;0.1;1;", "2;0.2;1;", "3;0.3;1;", "4;0.4;1;")
        ' A constant 1 g record has no start to find, so the form shows a message box that must be
        ' answered with OK before the test continues.
        Dim seen = Answering(Sub() Form.Button_Plot.PerformClick(), "OK")
        Assert.Equal({"MESSAGE: GARVEVEL_APP WAS UNABLE TO DETECT THE START POSITION" & vbCrLf & "SET START AND END POSITION "}, seen)
        Run(Sub()
                Assert.Equal(0, Points.Count)
                Assert.False(Area.Visible)
                Assert.Empty(Shown(Form.Label_R1, Form.Label_R4, Form.Label_R8))
            End Sub)
    End Sub

    <Fact>
    Public Sub LivePlotDrawsEachRowAsItComes()
        Run(Sub()
                Form.RadioButton_Real_Time.Checked = True
                Form.Button_Apply.PerformClick()
                Form.Button_Plot.PerformClick()
            End Sub)
        ' Live rows arrive over time, so the test polls until at least four points exist instead
        ' of asserting at once.
        WaitUntil(Function() Points.Count >= 4)
        Run(Sub()
                Form.Button_Apply.PerformClick()
                ' The output text ends with a newline, so its last line is empty and does not
                ' count as a point.
                Assert.Equal(Form.TextBox_Output.Lines.Length - 1, Points.Count)
                Assert.Equal(-40.8, Area.AxisY.Minimum)
                Assert.Equal(252.25, Area.AxisY.Maximum)
                ' The extremes -40 and 250 are the constructor's rows. In m/sec2 they are -40 ×
                ' 9.80665 = -392.266 and 250 × 9.80665 = 2451.6625, rounded to two places.
                Assert.Equal({"Amin=-40 g", "Amax=250 g", "Amin=-392.27 m/sec2", "Amax=2451.66 m/sec2"},
                             Shown(Form.Label_R5, Form.Label_R9, Form.Label_R6, Form.Label_R10))
                Assert.Equal("A=" & Points.Last().YValues(0) & " g", Form.Label_R1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub GridBoxesSwitchTheGrids()
        Run(Sub()
                ' Even indexes pair a box with an axis's major grid, odd indexes with its minor
                ' grid.
                Dim axes = {Area.AxisX, Area.AxisX, Area.AxisY, Area.AxisY}
                Dim boxes = {Form.CheckBox_X_MagorGrid, Form.CheckBox_X_MinorGrid, Form.CheckBox_Y_MagorGrid, Form.CheckBox_Y_MinorGrid}
                For index = 0 To 3
                    Dim grid = If(index Mod 2 = 0, axes(index).MajorGrid, axes(index).MinorGrid)
                    For Each state In {True, False}
                        boxes(index).Checked = state
                        ' A CheckBox has no public PerformClick, so the protected OnMouseClick is
                        ' invoked by reflection after Checked is set. The grid must then follow
                        ' the box in both states.
                        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).
                            Invoke(boxes(index), {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                        Assert.Equal(state, grid.Enabled)
                    Next
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheBoxesAndTableAfterYes()
        Load("7;0.0;1;", "8;0.1;2;", "9;0.2;3;")
        Plot("0", "2")
        Answering(Sub() Form.Button_Clear_Input_output.PerformClick(), "No")
        Run(Sub()
                ' After No, the three rows plus the trailing empty line remain.
                Assert.Equal(4, Form.TextBox_Output.Lines.Length)
                Assert.True(Area.Visible)
                Assert.True(Form.Label_R1.Visible)
            End Sub)

        Answering(Sub() Form.Button_Clear_Input_output.PerformClick(), "Yes")
        Run(Sub()
                Assert.Equal("", Form.TextBox_Input.Text & Form.TextBox_Output.Text)
                Assert.False(Area.Visible)
                Assert.False(Form.Label_R1.Visible)
            End Sub)
        ' After a cleared table, a fresh single row must plot as one point with no earlier rows
        ' mixed in.
        Load("0;0.5;4;")
        Plot("0", "99")
        Assert.Equal({"0;0.5;4;", ""}, Run(Function() Form.TextBox_Output.Lines))
        Assert.Equal(1, Run(Function() Points.Count))
    End Sub

    <Fact>
    Public Sub ResetClearsEverythingAfterYes()
        Load("0;0.0;1;", "1;0.1;2;")
        Plot("0", "1")
        Run(Sub() Form.TextBox_Kraw.Text = "2")
        ' Kraw is set first, so the No answer can be shown to leave typed settings in place.
        Answering(Sub() Form.Button_Reset.PerformClick(), "No")
        Run(Sub()
                Assert.Equal(2, Points.Count)
                Assert.True(Form.RadioButton_Off_Line.Checked)
                Assert.Equal("2", Form.TextBox_Kraw.Text)
            End Sub)

        Answering(Sub() Form.Button_Reset.PerformClick(), "Yes")
        Run(Sub()
                Assert.Equal(0, Points.Count)
                Assert.False(Area.Visible)
                Assert.False(Form.Label_R1.Visible)
                ' Reset also unchecks the off-line radio button, which was checked before the
                ' reset.
                Assert.False(Form.RadioButton_Off_Line.Checked)
                Assert.Equal("", Form.TextBox_Output.Text & Form.TextBox_Kraw.Text & Form.TextBox_Xmin.Text & Form.TextBox_Xmax.Text)
            End Sub)
    End Sub
End Class
