Imports System.IO
Imports Xunit

Public Class HidTests
    Inherits FormTest

    Public Sub New()
        MyBase.New("0.00;100;", "0.05;250;", "0.10;-40;")
        Open()
    End Sub

    <Fact>
    Public Sub DownloadBringsTheMemoryDownCalibrated()
        Dim seen = Answering(Sub()
                                 Form.TextBox_Kraw.Text = "0.5"
                                 Form.TextBox_Araw.Text = "1"
                                 Form.RadioButton_DL_Data.Checked = True
                                 Form.Button_Apply.PerformClick()
                             End Sub)
        Run(Sub()
                Dim rows = Form.TextBox_Output.Lines
                Assert.Equal({"0;0.00;51;", "1;0.05;126;", "2;0.10;-19;", "3;0;1;"}, rows.Take(4))
                Assert.Equal("DL COMPLETE", Form.Label_Status.Text)
                Assert.Equal(0, Form.ProgressBar1.Value)
            End Sub)
    End Sub
End Class
