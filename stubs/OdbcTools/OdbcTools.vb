' Stands in for Winista.OdbcTools: lists the user and system data sources of unixODBC.
Namespace Global.Winista.OdbcTools

    Public Enum DSNTypes
        User
        [System]
    End Enum

    Public Class DBSource
        Public Property Name As String
    End Class

    Public Class OdbcTools

        ' The sections of ~/.odbc.ini (user) or of odbc.ini in $ODBCSYSINI or /etc (system), less [ODBC] and [ODBC Data Sources].
        Public Shared Function GetDataSources(type As DSNTypes) As ArrayList
            Dim file = If(type = DSNTypes.User, Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".odbc.ini"),
                          Path.Combine(If(Environment.GetEnvironmentVariable("ODBCSYSINI"), "/etc"), "odbc.ini"))
            Dim list As New ArrayList
            If Not IO.File.Exists(file) Then Return list
            For Each line In IO.File.ReadAllLines(file)
                Dim s = line.Trim()
                If Not s.StartsWith("[") OrElse Not s.EndsWith("]") Then Continue For
                s = s.Substring(1, s.Length - 2).Trim()
                If s <> "" AndAlso s.ToUpperInvariant() <> "ODBC" AndAlso s.ToUpperInvariant() <> "ODBC DATA SOURCES" Then list.Add(New DBSource With {.Name = s})
            Next
            Return list
        End Function

    End Class

End Namespace
