' Stands in for ComponentOne's C1.Win.C1Input: a date edit on a TextBox and a numeric edit on a NumericUpDown.
Imports System.Globalization

Namespace Global.C1.Win.C1Input

    Public Enum FormatTypeEnum
        DefaultFormat = 0
        CustomFormat = 1
        GeneralNumber = 2
        LongDate = 3
        ShortDate = 18
        ShortDateShortTime = 24
    End Enum

    ' A set flag takes that setting from the control instead of the format.
    <Flags>
    Public Enum FormatInfoInheritFlags
        FormatType = 1
        CustomFormat = 4
        NullText = 16
        EmptyAsNull = 64
        TrimStart = 128
        TrimEnd = 256
    End Enum

    Public Enum VisualStyle
        Office2007Blue
    End Enum

    Public Class C1DateEdit
        Inherits TextBox
        Implements ISupportInitialize

        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property Calendar As New CalendarSettings
        Public Property FormatType As FormatTypeEnum
        Public Property CustomFormat As String = ""
        Public Property NullText As String = ""
        Public Property EmptyAsNull As Boolean
        Public Property MinShortYear As Integer
        Public Property UseColumnStyles As Boolean

        ' The date shown, or DBNull when the box is empty, shows the null text or holds no date (so does "" with EmptyAsNull).
        Public Property Value As Object
            Get
                Dim s = Text.Trim(), d As Date
                If s = "" OrElse s = Shown(FormatInfoInheritFlags.NullText, DisplayFormat.NullText, NullText) Then Return DBNull.Value
                If Date.TryParseExact(s, Pattern(), CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse Date.TryParse(s, d) Then Return d
                Return DBNull.Value
            End Get
            Set(value As Object)
                Text = If(value Is Nothing OrElse IsDBNull(value) OrElse (EmptyAsNull AndAlso TypeOf value Is String AndAlso CStr(value) = ""), Shown(FormatInfoInheritFlags.NullText, DisplayFormat.NullText, NullText), CDate(value).ToString(Pattern()))
            End Set
        End Property

        Private Function Shown(flag As FormatInfoInheritFlags, own As String, control As String) As String
            Return If(DisplayFormat.Inherit.HasFlag(flag) OrElse own = "", control, own)
        End Function

        Private Function Pattern() As String
            Dim t = If(DisplayFormat.FormatType <> FormatTypeEnum.DefaultFormat, DisplayFormat.FormatType, FormatType)
            Select Case t
                Case FormatTypeEnum.LongDate : Return "D"
                Case FormatTypeEnum.ShortDate : Return "d"
                Case FormatTypeEnum.CustomFormat
                    Dim c = Shown(FormatInfoInheritFlags.CustomFormat, DisplayFormat.CustomFormat, CustomFormat)
                    If c <> "" Then Return c
            End Select
            Return "g"
        End Function

        ' Leaving the box shows the date in the display format.
        Protected Overrides Sub OnLeave(e As EventArgs)
            Value = Value
            MyBase.OnLeave(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Class FormatInfo
            Public Property FormatType As FormatTypeEnum
            Public Property CustomFormat As String = ""
            Public Property NullText As String = ""
            Public Property Inherit As FormatInfoInheritFlags
        End Class

        Public Class CalendarSettings
            Public Property DayNameLength As Integer
            Public Property DayNamesFont As Font
            Public Property Font As Font
            Public Property TitleFont As Font
            Public Property VisualStyleBaseStyle As VisualStyle
        End Class
    End Class

    Public Class C1NumericEdit
        Inherits NumericUpDown

        Public Property FormatType As FormatTypeEnum

        Public Sub New()
            DecimalPlaces = 2 : Minimum = -1000000000000D : Maximum = 1000000000000D
        End Sub

        ' A Decimal; DBNull or Nothing count as 0.
        Public Shadows Property Value As Object
            Get
                Return MyBase.Value
            End Get
            Set(value As Object)
                ' DBNull or Nothing set the value to 0 here, whereas ComponentOne's C1NumericEdit
                ' can hold DBNull as an empty value.
                MyBase.Value = If(value Is Nothing OrElse IsDBNull(value), 0D, CDec(value))
            End Set
        End Property
    End Class

End Namespace
