' Stands in for System.Management (WMI): the Win32_OperatingSystem SerialNumber, made from this machine's id.
Namespace Global.System.Management

    Public Class ManagementObject
        Implements IDisposable
        Private ReadOnly _props As New Hashtable(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                ' A property that was never set gives Nothing in this stub, and only SerialNumber
                ' is ever set; WMI throws a ManagementException for a property the class does not
                ' have.
                Return _props(propertyName)
            End Get
        End Property

        Friend Sub SetValue(name As String, value As Object)
            _props(name) = value
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable
        Friend ReadOnly Items As New ArrayList

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Implements IDisposable
        Private ReadOnly _query As String

        Public Sub New(queryString As String)
            _query = queryString
        End Sub

        ' Answers "SELECT ... FROM Win32_OperatingSystem" with one object; other classes have none here.
        Public Function [Get]() As ManagementObjectCollection
            Dim result As New ManagementObjectCollection
            If Text.RegularExpressions.Regex.IsMatch(_query, "\bfrom\s+Win32_OperatingSystem\b", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Dim os As New ManagementObject
                os.SetValue("SerialNumber", ProductId())
                result.Items.Add(os)
            End If
            Return result
        End Function

        ' Twenty digits of the machine id, grouped like a Windows product ID: XXXXX-XXX-XXXXXXX-XXXXX.
        Private Shared Function ProductId() As String
            Dim id = ""
            For Each f In {"/etc/machine-id", "/var/lib/dbus/machine-id"}
                If IO.File.Exists(f) Then id = IO.File.ReadAllText(f).Trim() : Exit For
            Next
            If id = "" Then id = Environment.MachineName
            Dim digits As New Text.StringBuilder
            Do While digits.Length < 20
                For Each c In id
                    If digits.Length < 20 Then digits.Append(If(Uri.IsHexDigit(c), Convert.ToInt32(c.ToString(), 16), AscW(c)) Mod 10)
                Next
            Loop
            Dim d = digits.ToString()
            Return $"{d.Substring(0, 5)}-{d.Substring(5, 3)}-{d.Substring(8, 7)}-{d.Substring(15, 5)}"
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
