' The form driven as a user drives it. ModCommon's variables are shared, so all form tests stay in
' this one class, which xunit runs one test at a time.
Public Class FormTests

    Private Shared Function ShowForm() As FrmMoveMotorAndWaitForDoneWithMotorPosition
        ShowForm = New FrmMoveMotorAndWaitForDoneWithMotorPosition
        ShowForm.Show()
    End Function

    ' Presses Run Example and returns how far the motor moved between the two position labels.
    ' The controller stand-in keeps its positions across clicks, so the start label is read.
    Private Shared Function RunExample(ByVal Form As FrmMoveMotorAndWaitForDoneWithMotorPosition, ByVal Motor As Integer, ByVal Direction As String, ByVal Distance As String) As Integer
        Form.CmbMotorNum.SelectedIndex = Motor - 1
        Form.CmbDirection.SelectedIndex = Form.CmbDirection.Items.IndexOf(Direction)
        Form.TxtDistance.Text = Distance
        Form.CmdExampleRun.PerformClick()
        Assert.Matches("^Start Position:[+-]\d{7}$", Form.LblStartPosition.Text)
        Assert.Matches("^End Position:[+-]\d{7}$", Form.LblEndPosition.Text)
        RunExample = CInt(Mid(Form.LblEndPosition.Text, 14)) - CInt(Mid(Form.LblStartPosition.Text, 16))
    End Function

    <Fact>
    Public Sub StartFillsTheListsAndLoadsBothLibraries()
        Dim Form = ShowForm()
        Assert.Equal(New Object() {"1", "2", "3", "4"}, Form.CmbMotorNum.Items.Cast(Of Object)())
        Assert.Equal("1", Form.CmbMotorNum.SelectedItem)
        Assert.Equal(New Object() {"Negative", "Positive"}, Form.CmbDirection.Items.Cast(Of Object)())
        Assert.Equal("Positive", Form.CmbDirection.SelectedItem)
        Assert.Equal("400", Form.TxtDistance.Text)
        Assert.NotNull(VXM)
        Assert.NotNull(VxmFilter)
        Assert.NotNull(Pause)
        Assert.NotEqual(0, VXM.hLib)
        Assert.NotEqual(0, VxmFilter.hLib)
        Form.Close()
    End Sub

    <Fact>
    Public Sub RunExampleShowsTheCommandsAndMovesTheChosenMotor()
        Dim Form = ShowForm()
        Assert.Equal(400, RunExample(Form, 1, "Positive", "400"))
        Assert.Equal("F," & vbCrLf & "PM-0," & vbCrLf & "I1M400," & vbCrLf, Form.TxtCommandsSent.Text)
        Assert.Equal(-150, RunExample(Form, 3, "Negative", "150"))
        Assert.Contains("I3M-150,", Form.TxtCommandsSent.Text)
        Form.Close()
    End Sub

    <Fact>
    Public Sub RunExampleMovesByTheAbsoluteNumberTyped()
        Dim Form = ShowForm()
        Assert.Equal(250, RunExample(Form, 2, "Positive", "-250"))
        Assert.Equal("250", Form.TxtDistance.Text)
        Assert.Equal(0, RunExample(Form, 2, "Positive", "abc"))
        Assert.Contains("I2M0,", Form.TxtCommandsSent.Text)
        Form.Close()
    End Sub

    <Fact>
    Public Sub ClosingRunsEndMain()
        Dim Form = ShowForm()
        Form.Close()
        Assert.Null(VXM)
        Assert.Null(VxmFilter)
        Assert.Null(Pause)
    End Sub

End Class
