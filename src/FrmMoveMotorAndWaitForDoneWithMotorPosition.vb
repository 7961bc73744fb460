Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class FrmMoveMotorAndWaitForDoneWithMotorPosition
	Inherits System.Windows.Forms.Form

	Private Shared m_vb6FormDefInstance As FrmMoveMotorAndWaitForDoneWithMotorPosition
	Private Shared m_InitializingDefInstance As Boolean

	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	<System.STAThread()> Public Shared Sub Main()
		System.Windows.Forms.Application.Run(New FrmMoveMotorAndWaitForDoneWithMotorPosition())
	End Sub

	Public Shared Property DefInstance() As FrmMoveMotorAndWaitForDoneWithMotorPosition
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' While this flag is set, the constructor stores the new form as the default
				' instance.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New FrmMoveMotorAndWaitForDoneWithMotorPosition()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As FrmMoveMotorAndWaitForDoneWithMotorPosition)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub FrmMoveMotorAndWaitForDoneWithMotorPosition_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' InitMain runs before the lists are filled; EndMain is its counterpart on closing.
        Call InitMain()
        With Me
            'Fill the motornum combobox list and selects item 0
            With .CmbMotorNum
                .Items.Clear()
                .Items.Insert(0, "1")
                .Items.Insert(1, "2")
                .Items.Insert(2, "3")
                .Items.Insert(3, "4")
                ' The motor number sent is SelectedIndex + 1, so item 0 must stay "1".
                .SelectedIndex = 0
            End With

            'Fill the direction combobox list and selects item 1
            With .CmbDirection
                .Items.Clear()
                .Items.Insert(0, "Negative")
                .Items.Insert(1, "Positive")
                .SelectedIndex = 1
            End With

        End With
    End Sub

    Private Sub FrmMoveMotorAndWaitForDoneWithMotorPosition_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call EndMain()
    End Sub

    Private Sub CmdExampleRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdExampleRun.Click
        Dim CommandsToSend As String
        Dim DistanceNum As String
        Dim MotorNum As String
        Dim StartPositionDescrip As String
        Dim VxmPositionCounts As String

        ' Str(Val("400")) gives " 400" and Trim drops the leading space. Text that does not start
        ' with a number gives Val 0, so the distance becomes "0".
        With Me
            'store the values in the motornum and direction textboxes into usable variables 
            MotorNum = VB.Trim(Str(.CmbMotorNum.SelectedIndex + 1))
            'remove the negative sign from the textbox, (make abs value) 
            .TxtDistance.Text = VB.Replace(.TxtDistance.Text, "-", "")
            'store the "abs value" (number without +- sign) of the distance into a usable varible
            DistanceNum = VB.Trim(Str(Val(.TxtDistance.Text)))

            'uses string concatenation to build the command (in a vxm usable format)
            Select Case .CmbDirection.SelectedIndex
                Case 0
                    ' Only index 0 adds the minus sign, so the list order in the Load handler must
                    ' stay Negative, Positive. For motor 1, distance 400, this builds
                    ' "F,PM-0,I1M-400,".
                    CommandsToSend = "F,PM-0,I" & MotorNum & "M-" & DistanceNum & ","
                Case 1
                    CommandsToSend = "F,PM-0,I" & MotorNum & "M" & DistanceNum & ","
            End Select

            'format the commands and show them in a textbox
            .TxtCommandsSent.Text = VxmFilter.AutoFormatCommands(CommandsToSend, 1)
            'use the commands in the textbox as the commands to send to the vxm
            CommandsToSend = .TxtCommandsSent.Text
        End With

        ' The port is opened and closed within each click. The start position is read before the
        ' commands are sent, so it shows the pre-move value.
        With VXM
            'Open Com 1 and set its baud rate to 9600 ( unit is set to factory default baud rate of 9600)
            .PortOpen(1, 9600)
            'bring the VXM online
            .BringOnline()

            'get the start position of the motor    
            StartPositionDescrip = "Start Position:" & .GetCurrentMotorPosition(CmbMotorNum.SelectedIndex + 1)
            LblStartPosition.Text = StartPositionDescrip
            'send the VXM a string of commands
            .SendCommandsToPort(CommandsToSend)
            'run the program with the newly sent commands and wait until it is done (parameter= program number to run)
            .RunVxmProgramAndWaitForFinish(1)
            'get the end position of the motor
            VxmPositionCounts = "End Position:" & .GetCurrentMotorPosition(CmbMotorNum.SelectedIndex + 1)
            ' This is read only after RunVxmProgramAndWaitForFinish returns, so it is the position
            ' after the move.
            LblEndPosition.Text = VxmPositionCounts

            'bring the vxm offline
            .BringOffline()
            'Free comm 1 for another application or unit to use
            .PortClose()
        End With
    End Sub

End Class
