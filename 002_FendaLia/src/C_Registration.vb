' Derives a machine-specific number from three inputs and checks product keys against it. The
' inputs are a three-digit slice of the Windows serial number, a random number stored once in the
' user's registry settings, and a character-code sum of that serial. At construction each input is
' turned into a prime, and a key is valid when it equals the first prime times the second plus the
' third. Register saves a valid key to settings, isRegistered rechecks the saved one, and
' SerialNumber exposes the three inputs.
Imports System.Management

Public Class C_Registration

    Private _Prime As Int64 = -1
    Private _Prime1 As Int64 = -1
    Private _Prime2 As Int64 = -1

    Sub New()
        Try
            ' Any failure, such as WMI being unavailable, only beeps and leaves the primes at -1.
            _Prime = GenerateNthPrime(GetWinSerialNumber)
            _Prime1 = GenerateNthPrime(GetRandomNumber)
            _Prime2 = GenerateNthPrime(GetDriveSerial)
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    Function Register(ProductKey As Integer) As Boolean
        If isValidProductKey(ProductKey) Then
            M_Settings.MySettings.ProductKey = CStr(ProductKey)
            M_Settings.MySettings.Save()
            Return True
        End If

        Return False
    End Function

    Function isRegistered() As Boolean
        Return isValidProductKey(CInt(M_Settings.MySettings.ProductKey))
    End Function

    Private Function isValidProductKey(ProductKey As Integer) As Boolean
        ' CInt throws an OverflowException when the result falls outside the Integer range.
        Dim oNumber As Integer = CInt((_Prime * _Prime1 + _Prime2))
        If ProductKey = oNumber Then Return True
        Return False
    End Function

    Function SerialNumber() As String
        Return GetWinSerialNumber() & "-" & GetRandomNumber() & "-" & GetDriveSerial()
    End Function

    ReadOnly Property WinSerial As String
        Get
            Return GetWinSerial()
        End Get
    End Property

    Private Function GetWinSerialNumber() As Integer
        Dim oWin As String = GetWinSerial()
        ' Characters 12 to 14 of the serial are read as a number by Val, and a serial shorter than
        ' 15 characters makes Substring throw.
        Return CInt(Val(oWin.Substring(12, 3)))
    End Function

    Private Function GetWinSerial() As String
        Dim cur As New ManagementObject
        Dim cols As ManagementObjectCollection
        Dim sel As ManagementObjectSearcher
        Dim sError As String = ""
        sel = New ManagementObjectSearcher("Select * From Win32_OperatingSystem")
        cols = sel.Get
        For Each cur In cols
            ' If the query returns more than one operating system entry, the last serial read is
            ' kept.
            sError = cur("SerialNumber")
        Next
        sel.Dispose()
        sel = Nothing
        cur.Dispose()
        cur = Nothing

        Return sError
    End Function

    Private Function GetRandomNumber() As Integer
        Dim iValue As String = String.Empty

        Try
            ' The first call stores a value from 30 to 229, because the upper bound of Next is
            ' exclusive, and later calls read it back, so the value stays fixed for the user.
            If GetSetting("SubBasSys", "Startup", "UseCount", "") = String.Empty Then
                Dim objRandom As New Random
                Dim intRandomNumber As Integer
                intRandomNumber = objRandom.Next(30, 230)
                iValue = CStr(intRandomNumber)
                SaveSetting("SubBasSys", "Startup", "UseCount", iValue)
            Else
                iValue = CStr(GetSetting("SubBasSys", "Startup", "UseCount", ""))
            End If
            Return iValue
        Catch ex As Exception
            Return iValue
        End Try
    End Function

    Private Function GetDriveSerial() As Integer
        Dim total As Integer = 0
        Dim winSerial As String = GetWinSerial()
        Dim i As Integer

        For i = 0 To winSerial.Length - 1
            total += Asc(winSerial.Substring(i, 1))
        Next

        ' The sum of the character codes is divided by 28, one is added, and CInt rounds the
        ' result, so a total of 280 gives 11.
        Return CInt(total / 28 + 1)
    End Function

    Private Function isPrime(ByVal number As Int64)
        Dim divisor As Integer
        ' Divisors are tried only up to the rounded square root of the number.
        Dim n As Int64 = CLng(System.Math.Sqrt(number))
        isPrime = True

        For divisor = 2 To n
            If number Mod divisor = 0 Then Return False
        Next divisor

        Return True
    End Function

    Private Function GenerateNthPrime(ByVal nth As Int64) As Int64
        Dim primeCount As Int64 = 0
        ' Counting starts at 1, and isPrime(1) is True because its loop never runs, so nth 0 gives
        ' 1, nth 1 gives 2, nth 2 gives 3 and nth 3 gives 5. The loop has no upper limit, so a
        ' large nth takes proportionally longer.
        Dim ThisInt As Int64 = 1

        Do
            If isPrime(ThisInt) Then
                If primeCount = nth Then Return ThisInt
                primeCount += 1
            End If
            ThisInt += 1
        Loop
    End Function
End Class
