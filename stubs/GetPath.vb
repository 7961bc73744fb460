' Stand-in for the VB6 compatibility library, which is not to be had here: only GetPath, the one
' member the program calls. It returns the folder of the program's own assembly, ending in a
' directory separator, so that a file name can be appended straight to it.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6
    Module Support
        Public Function GetPath() As String
            GetPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & System.IO.Path.DirectorySeparatorChar
        End Function
    End Module
End Namespace
