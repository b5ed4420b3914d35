''' <summary>
''' The program's settings, read once from settings.xml beside the program.
''' </summary>
Public Module M_Settings
    Public MySettings As New C_Settings
End Module
