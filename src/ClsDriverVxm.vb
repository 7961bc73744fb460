''' <summary>
''' Wraps the serial driver library one call per member. Port, online, offline, kill, wait and run
''' calls also refresh status and raise events.
''' </summary>
Class ClsDriverVxm
    ''' <summary>
    ''' Module handle from LoadLibrary; 0 means none is held. Only LoadDriver and UnLoadDriver
    ''' change it.
    ''' </summary>
    Public hLib As Integer
    ''' <summary>
    ''' True only while VerifyStatus queries the driver and its VxmChanged handlers run.
    ''' </summary>
    Public Updating As Boolean
    Public CurrentStatus As String
    Public VxmExist As Boolean
    Public PrevStatus As String
    Public Jogging As Boolean


    '=====================================================================================================================
    'VXM Controller "VxmDriver"
    'Use this file to control the VxmDriver.dll file.
    'The VxmDriver.dll file allows to you control
    'most functions of the VXM Controller with this driver.
    'This is a good example of how to drive the VxmDriver.dll file.
    'Use any bas file included with the driver to take advantage of the
    'full set of functions available.
    '=====================================================================================================================

    '=====================================================================================================================
    '----- DRIVER DECLARES SECTION -----
    '=====================================================================================================================
#Region "Driver Declares"

    'Callback functions
    Private Declare Sub SetTempBufferCallback Lib "Velmex VXM Serial Driver.dll" (ByRef hTxtCallback As Integer)
    Private Declare Sub SetBufferCallback Lib "Velmex VXM Serial Driver.dll" (ByRef hTxtCallback As Integer)
    Private Declare Sub SetTerminalCallback Lib "Velmex VXM Serial Driver.dll" (ByRef hTxtCallback As Integer)
    Private Declare Sub SetReportCallback Lib "Velmex VXM Serial Driver.dll" (ByRef hTxtCallback As Integer)

    'VxmDriver Form
    Private Declare Function ShowForm Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function HideForm Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function WindowHandle Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function IsFormOpen Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function MoveForm Lib "Velmex VXM Serial Driver.dll" (ByRef x As Integer, ByRef y As Integer) As Integer

    'Port API
    Private Declare Function OpenPort Lib "Velmex VXM Serial Driver.dll" (ByVal ComPortNumber As Integer, ByVal ComPortBaudRate As Integer) As Integer ' As Long
    Private Declare Function IsPortOpen Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function ClosePort Lib "Velmex VXM Serial Driver.dll" () As Integer

    'Comm API
    Private Declare Function SendToPort Lib "Velmex VXM Serial Driver.dll" (ByVal CommandOut As String) As Integer
    Private Declare Function ReadFromPort Lib "Velmex VXM Serial Driver.dll" () As String
    Private Declare Function ReadAndThenClearFromPort Lib "Velmex VXM Serial Driver.dll" () As String
    Private Declare Function CountCharsAtPort Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function SearchForChars Lib "Velmex VXM Serial Driver.dll" (ByVal CharsToFind As String) As Integer
    Private Declare Function CleanTerminal Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function ClearTerminal Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function GetTerminal Lib "Velmex VXM Serial Driver.dll" () As String
    Private Declare Function ClearPort Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function RemoveFromPort Lib "Velmex VXM Serial Driver.dll" (ByVal StringToRemove As String) As Integer

    'Driver SetupAPI
    Private Declare Function VerifyControlStatus Lib "Velmex VXM Serial Driver.dll" () As String
    Private Declare Function StateCheck Lib "Velmex VXM Serial Driver.dll" (Optional ByVal StateBuffer As String = "") As String
    Private Declare Function FunctionEscapeTrue Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function FunctionEscapeFalse Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function AreAllFunctionsEnabled Lib "Velmex VXM Serial Driver.dll" () As Integer

    'Driver Control Steps
    Private Declare Function Online Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function Offline Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function KillVxmProgram Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function StopVxmProgram Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function GetMotorPosition Lib "Velmex VXM Serial Driver.dll" (ByVal MotorNumber As Integer) As String
    Private Declare Function WaitForChar Lib "Velmex VXM Serial Driver.dll" (ByVal CharToWaitFor As String, Optional ByVal TimeOutTime As Decimal = 0) As Integer
    Private Declare Function RunProgram Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function RunProgramAndWaitForFinish Lib "Velmex VXM Serial Driver.dll" (Optional ByVal TimeOutTime As Decimal = 0) As Integer

    'Set and Detect Vxm
    'Note: For calling from VB use an integer variable to hold the output of GetScanAbortStatus
    '      otherwise VB rounds the comp value a floating point number and allows other numbers.
    'Eg: Dim AbortState As Long ' Note: Long AND NOT Integer
    '    AbortState = GetScanAbortStatus
    Private Declare Function DetectControl Lib "Velmex VXM Serial Driver.dll" (ByRef MaxPortsToScan As Integer, Optional ByRef hTxtCallback As Integer = 0) As Integer
    Private Declare Function GetCurrentPort Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function GetCurrentBaud Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function GetScanAbortStatus Lib "Velmex VXM Serial Driver.dll" () As Integer
    Private Declare Function SetScanAbortStatus Lib "Velmex VXM Serial Driver.dll" (ByRef AbortState As Integer) As Integer 'Called by VB
    'SetScanAbortStatus(true) to set to true. SetScanAbortStatus(false) or SetScanAbortStatus(0) to set to false.  Use 0 or false, and 1 or true.

    'Control Utities
    Private Declare Function GetMotor Lib "Velmex VXM Serial Driver.dll" (ByVal MotorNumber As Integer) As Integer
    Private Declare Function SetMotor Lib "Velmex VXM Serial Driver.dll" (ByVal MotorNumber As Integer, ByVal MotorSetting As Integer) As Integer
    Private Declare Function GetLimit Lib "Velmex VXM Serial Driver.dll" (ByVal LimitNumber As Integer) As Integer 'Called by VB
    Private Declare Function SetLimit Lib "Velmex VXM Serial Driver.dll" (ByVal LimitNumber As Integer, ByVal LimitSetting As Integer) As Integer
    Private Declare Function GetCurrentProgramMemory Lib "Velmex VXM Serial Driver.dll" () As String
    Private Declare Function GetCurrentProgramNumber Lib "Velmex VXM Serial Driver.dll" () As String
    Private Declare Function SetCurrentProgramNumber Lib "Velmex VXM Serial Driver.dll" (ByVal ProgramNumber As Integer) As Integer
    Private Declare Function GetCurrentProgramListing Lib "Velmex VXM Serial Driver.dll" (ByVal ProgramNumber As Integer) As String

    'Library Tools
    Private Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
    Private Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer

#End Region 'Driver Decares

    '----- SUBROUTINES AND FUNCTIONS SECTION -----

#Region "Subroutines and Functions"


    'Load the driver
    Public Function LoadDriver(ByRef DriverPath As String) As Integer
        ' Returns the new handle, or 0 when LoadLibrary fails.
        Select Case hLib
        Case 0
            hLib = LoadLibrary(DriverPath)
        Case Else
            ' FreeLibrary returns nonzero on success, so this value lasts only until the new
            ' handle replaces it.
            hLib = FreeLibrary(hLib)
            hLib = LoadLibrary(DriverPath)
            ' Only on a reload, the driver is told functions may no longer be escaped, clearing
            ' the escape that UnLoadDriver turns on.
            Call EscapeDriverFunctionFalse()
        End Select
        LoadDriver = hLib
    End Function

    'Unload the driver
    Public Function UnLoadDriver() As Integer
        Select Case hLib
        Case 0
        Case Else
            ' Keeps asking the driver to escape its functions, pumping messages between calls,
            ' until it reports them disabled. There is no limit on tries.
            Do
                System.Windows.Forms.Application.DoEvents()
                EscapeDriverFunctionTrue()
            Loop While AreDriverFunctionsEnabled()
        End Select
        ' FreeLibrary returns nonzero while it still succeeds, so this repeats until the module is
        ' released. With hLib 0 the first call fails and the loop ends, so the result is always 0.
        Do
            System.Windows.Forms.Application.DoEvents()
            hLib = FreeLibrary(hLib)
        Loop Until hLib = 0
        UnLoadDriver = hLib
    End Function

    'Set the callback for the temp buffer    
    Public Sub SetCallbackTempBuffer(ByRef hwnd As Integer)
        SetTempBufferCallback(hwnd)
    End Sub

    'Set the callback for the buffer    
    Public Sub SetCallbackBuffer(ByRef hwnd As Integer)
        SetBufferCallback(hwnd)
    End Sub

    'Set the callback for the terminal  
    Public Sub SetCallbackTerminal(ByRef hwnd As Integer)
        SetTerminalCallback(hwnd)
    End Sub

    'Set the callback for the report  
    Public Sub SetCallbackReport(ByRef hwnd As Integer)
        SetReportCallback(hwnd)
    End Sub

    'Show the debug window
    Public Function DebugWindowShow() As Integer
        DebugWindowShow = ShowForm()
    End Function

    'Hide the debug window
    Public Function DebugWindowHide() As Integer
        DebugWindowHide = HideForm()
    End Function

    'Move the debug window to x y position
    Public Function DebugWindowMove(ByRef x As Integer, ByRef y As Integer) As Integer
        DebugWindowMove = MoveForm(x, y)
    End Function

    'Get the window handle
    Public Function GetWindowHandle() As Integer
        GetWindowHandle = WindowHandle()
    End Function

    'Is debug window open
    Public Function IsDebugWindowOpen() As Boolean
        ' Only 0 and 1 are mapped; any other driver value returns the default False.
        Select Case IsFormOpen()
        Case 0
            IsDebugWindowOpen = False
        Case 1
            IsDebugWindowOpen = True
        End Select
    End Function

    'Open the com port
    Public Event PortChanged(ByRef NewPort As String, ByRef NewBaud As String)

    Public Function PortOpen(ByVal ComPortNumber As Integer, ByVal ComPortBaudRate As Integer) As Integer
        PortOpen = OpenPort(ComPortNumber, ComPortBaudRate)
        ' Str puts a leading space before non-negative numbers, e.g. Str(9600) gives " 9600", and
        ' Trim removes it. The event is raised even if OpenPort failed.
        RaiseEvent PortChanged(Trim(Str(ComPortNumber)), Trim(Str(ComPortBaudRate)))
        ' Raises PortOpenOrClosed and VxmChanged after PortChanged, so listeners see the new
        ' settings first.
        IsSerialPortOpen()
    End Function

    'Is port open
    Public Event PortOpenOrClosed(ByRef CurrentStatus As String)
    Public Function IsSerialPortOpen() As Boolean
        ' Only 0 and 1 raise PortOpenOrClosed. Any other value returns False with no port event,
        ' yet VerifyStatus still runs.
        Select Case IsPortOpen()
        Case 0
            RaiseEvent PortOpenOrClosed("Closed")
            IsSerialPortOpen = False
        Case 1
            RaiseEvent PortOpenOrClosed("Open")
            IsSerialPortOpen = True
        End Select
        VerifyStatus()
    End Function

    'Close the port
    Public Function PortClose() As Integer
        PortClose = ClosePort()
        ' Re-queried after closing so listeners receive "Closed" and a fresh status.
        IsSerialPortOpen()
    End Function

    'Send commands string to port
    Public Function SendCommandsToPort(ByVal CommandOut As String) As Integer
        SendCommandsToPort = SendToPort(CommandOut)
    End Function

    'Read any chars this module has read from the port
    Public Function ReadReplyFromPort() As String
        ReadReplyFromPort = ReadFromPort()
    End Function

    'Read and clear any chars this module has read from the port
    Public Function ReadReplyAndClearPort() As String
        ReadReplyAndClearPort = ReadAndThenClearFromPort()
    End Function

    'Count all the chars at the port (in the buffer)
    Public Function CountNumberCharsAtPort() As Integer
        CountNumberCharsAtPort = CountCharsAtPort()
    End Function

    'Find chars anywhere in the read buffer
    Public Function SearchForCharsAtPort(ByVal CharsToFind As String) As Boolean
        Select Case SearchForChars(CharsToFind)
        Case 0
            SearchForCharsAtPort = False
        Case 1
            SearchForCharsAtPort = True
        End Select
    End Function

    'Adjust the length of the terminal
    Public Function TerminalClean() As Integer
        TerminalClean = CleanTerminal()
    End Function

    'Clears the terminal
    Public Function TerminalClear() As Integer
        TerminalClear = ClearTerminal()
    End Function

    'Gets the terminal text
    Public Function TerminalGet() As String
        TerminalGet = GetTerminal()
    End Function

    'Clear port text
    Public Function ClearPortChars() As Integer
        ClearPortChars = ClearPort()
    End Function

    'Remove chars from port without reading them
    Public Function RemoveCharsFromPort(ByVal StringToRemove As String) As Integer
        RemoveCharsFromPort = RemoveFromPort(StringToRemove)
    End Function

    'Event for display & Vxm Status changes
    Public Event VxmChanged(ByRef CurrentStatus As String)

    'Check all setup for change
    Function VerifyStatus() As String
        ' Handlers of VxmChanged can test Updating to know the event came from this refresh.
        ' CurrentStatus keeps the last reported text.
        Updating = True
        CurrentStatus = VerifyControlStatus()
        VerifyStatus = CurrentStatus
        RaiseEvent VxmChanged(CurrentStatus)
        Updating = False
    End Function

    'Return the current state in text
    Public Function VerifyState(Optional ByVal StateBuffer As String = "") As String
        ' A Nothing buffer also matches the "" case, since VB compares Nothing equal to an empty
        ' string, so the driver gets an empty string rather than Nothing.
        Select Case StateBuffer
        Case ""
            VerifyState = StateCheck("")
        Case Else
            VerifyState = StateCheck(StateBuffer)
        End Select
    End Function

    'Allow all driver functions to be escaped
    Public Function EscapeDriverFunctionTrue() As Integer
        EscapeDriverFunctionTrue = FunctionEscapeTrue
    End Function

    'Do not allow functions to be escaped
    Public Function EscapeDriverFunctionFalse() As Integer
        EscapeDriverFunctionFalse = FunctionEscapeFalse
    End Function

    'Are driver functions enabled
    Public Function AreDriverFunctionsEnabled() As Boolean
        ' Only 0 and 1 are mapped; any other value returns False, which ends the UnLoadDriver
        ' loop.
        Select Case AreAllFunctionsEnabled()
        Case 0
            AreDriverFunctionsEnabled = False
        Case 1
            AreDriverFunctionsEnabled = True
        End Select
    End Function

    'StartUp Steps
    Public Function BringOnline() As Integer
        'Get the current status then send a Q
        SendCommandsToPort("Q")
        ' The Q is sent before the driver's Online step. Its result is ignored, and only Online's
        ' result is returned.
        BringOnline = Online()
        'Pause for 0.1 sec
        Pause.TimeDelay(0.1)
        ' Status is read only after the 0.1 s delay, which pumps messages while it waits.
        VerifyStatus()
    End Function

    Public Function BringOffline() As Integer
        BringOffline = Offline()
        'Pause for 0.1 sec
        Pause.TimeDelay(0.1)
        VerifyStatus()
    End Function

    'Kill any program running now
    Public Function KillProgram() As Integer
        KillProgram = KillVxmProgram()
        'Pause for 0.1 sec
        Pause.TimeDelay(0.1)
        VerifyStatus()
    End Function

    'Stop program to be resumed
    Public Function StopProgram() As Integer
        ' Unlike KillProgram, no delay or status refresh follows. Callers that need the new status
        ' call VerifyStatus.
        StopProgram = StopVxmProgram()
    End Function

    'Get current position of the specified motor
    Public Function GetCurrentMotorPosition(ByVal MotorNumber As Integer) As String
        GetCurrentMotorPosition = GetMotorPosition(MotorNumber)
    End Function

    'Wait for char or chars.
    Public Function WaitForCharacter(ByVal CharToWaitFor As String, Optional ByVal TimeOutTime As Integer = 0) As Integer
        ' A timeout of 0 is passed as the declared default of 0. Other values are widened from
        ' Integer to the Decimal the driver takes.
        Select Case TimeOutTime
        Case 0
            WaitForCharacter = WaitForChar(CharToWaitFor)
        Case Else
            WaitForCharacter = WaitForChar(CharToWaitFor, TimeOutTime)
        End Select
        'Pause for 0.1 sec
        Pause.TimeDelay(0.1)
        VerifyStatus()
    End Function

    'Run the program present
    Public Function RunVxmProgram() As Integer
        ' Status is read right after the start, with no delay, unlike the waiting variants.
        RunVxmProgram = RunProgram()
        VerifyStatus()
    End Function

    'Run and wait for finish of program
    Public Function RunVxmProgramAndWaitForFinish(Optional ByVal TimeOutTime As Integer = 0) As Integer
        ' Same timeout handling as WaitForCharacter; the call blocks until the driver returns.
        Select Case TimeOutTime
        Case 0
            RunVxmProgramAndWaitForFinish = RunProgramAndWaitForFinish()
        Case Else
            RunVxmProgramAndWaitForFinish = RunProgramAndWaitForFinish(TimeOutTime)
        End Select
        'Pause for 0.1 sec
        Pause.TimeDelay(0.1)
        VerifyStatus()
    End Function

    'Get the current program memory
    Public Function GetProgramMemory() As String
        GetProgramMemory = GetCurrentProgramMemory()
    End Function

    'Get the current program number
    Public Function GetProgramNumber() As String
        GetProgramNumber = GetCurrentProgramNumber()
    End Function

    'Set the current program number
    Public Function SetProgramNumber(ByVal ProgramNumber As Integer) As Integer
        SetProgramNumber = SetCurrentProgramNumber(ProgramNumber)
    End Function

    'Get the current program listing
    Public Function GetProgramListing(ByVal ProgramNumber As Integer) As String
        GetProgramListing = GetCurrentProgramListing(ProgramNumber)
    End Function

    'Set Motors setting
    Public Function SetMotorSetting(ByVal MotorNumber As Integer, ByVal MotorSetting As Integer)
        SetMotorSetting = SetMotor(MotorNumber, MotorSetting)
    End Function

    'Get Motors setting
    Public Function GetMotorSetting(ByVal MotorNumber As Integer) As Integer
        GetMotorSetting = GetMotor(MotorNumber)
    End Function

    'Set Limits setting
    Public Function SetLimitSetting(ByVal LimitNumber As Integer, ByVal LimitSetting As Integer)
        SetLimitSetting = SetLimit(LimitNumber, LimitSetting)
    End Function

    'Get Limits setting
    Public Function GetLimitSetting(ByVal LimitNumber As Integer) As Integer
        GetLimitSetting = GetLimit(LimitNumber)
    End Function

    'Do full detect
    Public Function DetectVxm(ByRef MaxPortsToScan As Integer, Optional ByRef hTxtCallback As Integer = 0) As Boolean
        ' CBool turns any nonzero driver result into True and 0 into False.
        DetectVxm = CBool(DetectControl(MaxPortsToScan, hTxtCallback))
    End Function

    'Get current port
    Public Function GetPort() As Integer
        GetPort = GetCurrentPort()
    End Function

    'Get current baud
    Public Function GetBaud() As Integer
        GetBaud = GetCurrentBaud()
    End Function

    'Get scan abort status
    Public Function GetAbortStatus() As Integer
        GetAbortStatus = GetScanAbortStatus()
    End Function

    'Set scan abort status
    Public Function SetAbortStatus(ByRef AbortState As Integer) As Integer
        ' The driver's return value is not kept, so this function always returns 0.
        SetScanAbortStatus(AbortState)
    End Function

#End Region 'Subroutines and Functions

End Class
