' ClsVxmCommands.AutoFormatCommands as the program calls it, over the command library stand-in.
Public Class CommandFormatTests

    <Fact>
    Public Sub AutoFormatCommandsBreaksLinesAndMarksComments()
        Dim Filter As New ClsVxmCommands
        Dim Commands As String = "10 I1M400;move, 20 'note,R"
        ' With mode 1, each comma ends a line, text after the line number gains two tabs and a
        ' semicolon, and the apostrophe line stays unmarked.
        Assert.Equal("10 " & vbTab & vbTab & ";I1M400" & vbTab & vbTab & ";move," & vbCrLf & "20 'note," & vbCrLf & "R" & vbCrLf, Filter.AutoFormatCommands(Commands, 1))
        ' Mode 0 leaves I1M400 beside its number and marks only the trailing text.
        Assert.Equal("10 I1M400" & vbTab & vbTab & ";move," & vbCrLf & "20 'note," & vbCrLf & "R" & vbCrLf, Filter.AutoFormatCommands(Commands, 0))
        ' Mode 2 may give Nothing or an empty string, so either passes.
        Assert.True(String.IsNullOrEmpty(Filter.AutoFormatCommands(Commands, 2)))
    End Sub

End Class
