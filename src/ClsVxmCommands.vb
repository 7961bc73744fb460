''' <summary>
''' Wraps the command formatting library. Its hLib is separate from the driver class's handle.
''' </summary>
Class ClsVxmCommands
    Public hLib As Integer
    Const DblTab As String = vbTab & vbTab

    '=====================================================================================================================
    'VXM Controller "VxmCommands"
    'Use this file to format the command strings for the VxmDriver.dll file.
    'Use your editor of choice to drive the VxmCommands.dll file.
    'Your familiar programming with comments and all.  We can format your code
    'for readability.  All you need to do is number your commands so that the
    'program can find them.  Example Line Numbers like 10, 20, 30 or more
    'Do make a note to change any relative line numbers to direct line numbers.
    'Ex.  10 Gosub 200  will not work without the line number 200.  Use Gosub 30
    '=====================================================================================================================
#Region "Class/Module/Form Level Variables"

    '=====================================================================================================================
    '----- VXM DRIVER COMMANDS CLASS -----
    '=====================================================================================================================

#End Region 'Class/Module/Form Level Variables


    '=====================================================================================================================
    '----- DECLARES AND SUBROUTINES AND FUNCTIONS SECTION -----
    '=====================================================================================================================
#Region "Declares and Subroutines and Functions"

    'Command Utility Functions:
    Private Declare Function FormatCommands Lib "Velmex VXM Commands.dll" (ByVal CommandString As String, Optional ByVal AutoComment As Integer = 0) As String
    'Provided AutoComment is set to 0 than the character right after the first line number will be ' or ;, that line will then be ignored
    'when the DoCommand and DoFile functions are used.  This allows your command line comments to not interfer with your coding.  If AutoComments is set to 1 than the first character is automaticly set to ' or ; depending if the user wants to not send
    '          comments and therefore not print comments out @ the port.

    'Bring in the function to load the library in memory
    Private Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer

    'Bring in the function to free the library from memory
    Private Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer

    'Load the dll file:
    Public Function LoadDll(ByRef DriverPath As String) As Integer
        ' Same load rules as LoadDriver, without the escape reset; returns 0 when LoadLibrary
        ' fails.
        Select Case hLib
        Case 0
            hLib = LoadLibrary(DriverPath)
        Case Else
            hLib = FreeLibrary(hLib)
            hLib = LoadLibrary(DriverPath)
        End Select
        LoadDll = hLib
    End Function

    'Unload the dll file:
    Public Function UnLoadDll() As Integer
        ' Repeats FreeLibrary until it fails, releasing every reference. With hLib 0 it stops
        ' after one call and always returns 0.
        Do
            System.Windows.Forms.Application.DoEvents()
            hLib = FreeLibrary(hLib)
        Loop Until hLib = 0
        UnLoadDll = hLib
    End Function

    'Format Commands
    Public Function AutoFormatCommands(ByVal CommandString As String, Optional ByVal AutoComment As Integer = 0) As String
        ' Only 0 and 1 call the formatter; any other AutoComment value leaves no formatted text.
        Select Case AutoComment
        Case 0
            'Don't change the first char to a comment line on numbered lines.
            AutoFormatCommands = FormatCommands(CommandString)
        Case 1
            'Change the first char to a comment line on numbered lines.
            AutoFormatCommands = FormatCommands(CommandString, 1)
        End Select

        ' Every CR gains an LF for Windows line breaks. Text that already uses CR LF would end up
        ' with CR LF LF.
        AutoFormatCommands = Replace(AutoFormatCommands, vbCr, vbCrLf)

        ' Every semicolon, including ones inside comment text, gets two tabs before it. For
        ' example "10 I1M400;move" becomes "10 I1M400" tab tab ";move".
        AutoFormatCommands = Replace(AutoFormatCommands, ";", DblTab & ";")
    End Function

#End Region 'Declares and Subroutines and Functions

    '=====================================================================================================================
    'VXM Controller "VxmCommands"
    'Use this file to format the command strings for the VxmDriver.dll file.
    'Use your editor of choice to drive the VxmCommands.dll file.
    'Your familiar programming with comments and all.  We can format your code
    'for readability.  All you need to do is number your commands so that the
    'program can find them.  Example Line Numbers like 10, 20, 30 or more
    'Do make a note to change any relative line numbers to direct line numbers.
    'Nex.  10 Gosub 200  will not work without the line number 200.  Use Gosub 30
    '=====================================================================================================================        

End Class
