' Keeps shared serial-driver, command-filter and delay objects. InitMain creates them and loads
' their DLLs, and EndMain unloads and releases them, so InitMain must run first.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6

Module ModCommon
	
	Public VXM As ClsDriverVxm
	Public VxmFilter As ClsVxmCommands
	Public Pause As ClsTimeDelay
	
	Public Sub InitMain()
		
		'Instantiate new objects that will be used
		VXM = New ClsDriverVxm
		VxmFilter = New ClsVxmCommands
		Pause = New ClsTimeDelay
		VXM.LoadDriver(GetPath & "Velmex VXM Serial Driver.dll")
		VxmFilter.LoadDll(GetPath & "Velmex VXM Commands.dll")
		
	End Sub
	
	
	Public Sub EndMain()
		
		' Both DLLs are unloaded before the references are cleared.
		VXM.UnLoadDriver()
		VxmFilter.UnLoadDll()
		
		'Destroy Module variables
		VXM = Nothing
		VxmFilter = Nothing
		Pause = Nothing
		
	End Sub
End Module
