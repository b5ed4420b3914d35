''' <summary>
''' Runs a select through C_Data and returns the first table of its result.
''' </summary>
Public Class C_Dataprovider

    Public Function Fetch(ByVal sql As String) As DataTable


        Dim data As New C_Data(M_Settings.MySettings.ConnectionString, "System", "Table", "Key")
        Return data.Fetch(sql).Tables(0)
    End Function

End Class
