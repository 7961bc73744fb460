Class ClsTimeDelay

    'Sub to time delay here rather than use the time delay in the VxmSerialPort.dll
    Public Function TimeDelay(ByRef PauseTime As Decimal) As Single
        On Error Resume Next  'Handle when you go past midnight

        Dim Tnow As Single
        Tnow = DateAndTime.Timer
Top:
        System.Windows.Forms.Application.DoEvents()
        ' Timer restarts at 0 at midnight. Shifting the start back 86400 s keeps the end point
        ' reachable, e.g. start 86399.95 becomes -0.05.
        If DateAndTime.Timer < Tnow Then Tnow = Tnow - 86400
        If DateAndTime.Timer > Tnow + PauseTime Then GoTo Leavepause

        Application.DoEvents()
        GoTo Top
Leavepause:
    End Function

End Class
