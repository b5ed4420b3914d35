''' <summary>
''' The one connection and the settings that the forms and classes share.
''' </summary>
Public Module M_Common
    Public Settings As New C_Settings
    Public Connection As New C_Connection
End Module
