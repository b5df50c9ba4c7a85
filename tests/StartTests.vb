Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' Opens the form the way the application object does, by invoking its non-public OnCreateMainForm
''' and reading its non-public MainForm property. It then checks the start-up state: acceleration
''' forced on and locked, an empty status and every result label hidden. Finally it reads the log in
''' the test folder, which must hold exactly one line: an apostrophe followed by an en-US timestamp
''' no more than a minute old.
''' </summary>
Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub StartOpensTheWindowThatMyApplicationMakes()
        Open(Function()
                 Dim app = IXVALIO.My.MyProject.Application
                 Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
                 app.GetType().GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
                 Return app.GetType().GetProperty("MainForm", flags).GetValue(app)
             End Function)

        Run(Sub()
                Assert.True(Form.CheckBox_Acceleration.Checked)
                Assert.False(Form.CheckBox_Acceleration.Enabled)
                Assert.Equal("", Form.Label_Status.Text)
                For Each label In {Form.Label_R1, Form.Label_R2, Form.Label_R3, Form.Label_R4, Form.Label_R5, Form.Label_R6,
                                   Form.Label_R7, Form.Label_R8, Form.Label_R9, Form.Label_R10, Form.Label_R11, Form.Label_R12}
                    Assert.False(label.Visible)
                Next
            End Sub)
        Dim log = File.ReadAllLines(Path.Combine(Folder, "temp.log"))
        Assert.Single(log)
        Assert.Equal("'", log(0).Substring(0, 1))
        Assert.InRange(Date.Now - Date.Parse(log(0).Substring(1), Globalization.CultureInfo.GetCultureInfo("en-US")), TimeSpan.Zero, TimeSpan.FromMinutes(1))
    End Sub
End Class
