''' <summary>
''' queryItem.QueryString: each data type's conditions, and how rows join; fragments run against the
''' demonstration database.
''' </summary>
<Collection("Reporter")>
Public Class QueryStringTests
    Private ReadOnly Db As ReporterDb

    ''' <summary>
    ''' xUnit passes the single ReporterDb of the "Reporter" collection fixture to each test class
    ''' in that collection, so the database is built once and shared.
    ''' </summary>
    Public Sub New(ByVal Db As ReporterDb)
        Me.Db = Db
    End Sub

    ''' <summary>A queryItem row for one field, as a host makes it.</summary>
    Public Shared Function Row(ByVal Field As C_DBField, Optional ByVal UseOrJoin As Boolean = False) As queryItem
        Dim q As New queryItem
        ' The field list holds one field, and UseOrJoin decides which join word this row puts
        ' before its condition.
        q.Initialize(1, New ArrayList({Field}), UseOrJoin)
        Return q
    End Function

    ''' <summary>
    ''' Chooses condition Index and fills the inputs: dates go to the two date pickers, other values
    ''' to the text box and the two number boxes. Returns the row's pick list.
    ''' </summary>
    Public Shared Function Pick(ByVal q As queryItem, ByVal Index As Integer, Optional ByVal One As Object = Nothing,
                                Optional ByVal Two As Object = Nothing) As CodeCombo
        ' The condition is chosen first and the inputs are filled after it.
        CType(q.Controls("cboCondition"), ComboBox).SelectedIndex = Index
        If TypeOf One Is Date Then
            CType(q.Controls("dtDate1"), DateTimePicker).Value = One
            If Two IsNot Nothing Then CType(q.Controls("dtDate2"), DateTimePicker).Value = Two
        ElseIf One IsNot Nothing Then
            ' The same text goes to the text box and the first number box, so one call serves
            ' string, numeric and date-part conditions. Two falls back to "" so an earlier second
            ' number is cleared. When One is Nothing, no input is touched and earlier values stay;
            ' the tests call it that way only before checking null tests, visible inputs or the
            ' pick list.
            q.Controls("txtText").Text = One
            q.Controls("txtNo1").Text = One
            q.Controls("txtNo2").Text = If(Two, "")
        End If
        Return q.Controls("cboPickList")
    End Function

    <Fact>
    Public Sub TextConditionsDoubleTheQuotes()
        Dim q As queryItem = Row(New C_DBField("Surname", E_DataTypes.TypeString, "Surname"))
        ' Example: index 0 with O'Brien gives "=" with each quote doubled, 'O''Brien'. Index 4
        ' wraps the value in % for LIKE, and index 7 quotes both ends of BETWEEN.
        Pick(q, 0, "O'Brien")
        Assert.Equal(" (Surname = 'O''Brien') ", q.QueryString(False))
        Pick(q, 4, "it's")
        Assert.Equal(" (Surname LIKE '%it''s%') ", q.QueryString(False))
        Pick(q, 7, "A", "C's")
        Assert.Equal(" (Surname BETWEEN 'A' AND 'C''s') ", q.QueryString(False))
        Pick(q, 5)
        Assert.Equal(" (Surname IS NULL) ", q.QueryString(False))
        Pick(q, 6)
        Assert.Equal(" (Surname IS NOT NULL) ", q.QueryString(False))
        ' The last fragment, IS NOT NULL, is run against rqryPeople; the expected text is the
        ' sorted list of surnames it returns.
        Assert.Equal("Botha,Dlamini,Naidoo,O'Brien,Smith", Db.Surnames(q.QueryString(False)))
    End Sub

    <Fact>
    Public Sub NumberConditionsTakeOnlyTheLeadingNumber()
        Dim q As queryItem = Row(New C_DBField("Balance", E_DataTypes.TypeNumeric, "Balance"))
        ' Example: "12abc" gives 12, because only the leading number is kept.
        Pick(q, 0, "12abc")
        Assert.Equal(" (Balance = 12) ", q.QueryString(False))
        Pick(q, 2, "10", "20.5")
        Assert.Equal(" (Balance BETWEEN 10 AND 20.5) ", q.QueryString(False))
        ' "x" has no leading number, so the condition compares with 0.
        Pick(q, 3, "x")
        Assert.Equal(" (Balance > 0) ", q.QueryString(False))
    End Sub

    <Fact>
    Public Sub DateConditionsDropTheTimeAndRangesCompareParts()
        Dim q As queryItem = Row(New C_DBField("Joined", E_DataTypes.TypeDate, "Joined"))
        ' The inputs that the chosen condition shows on the row.
        Dim Shown = Function() String.Join(",", {"dtDate1", "lblAnd", "dtDate2", "txtNo1", "txtNo2"}.Where(Function(n) q.Controls(n).Visible))
        Using f As New Form
            f.Controls.Add(q)
            ' The form must be shown, because Visible reads False for a control whose parent is
            ' not shown, and the Shown checks below depend on it.
            f.Show()
            ' The 3:45 PM time is dropped, so the condition compares with midnight on 1 March.
            Pick(q, 0, #3/1/2024 3:45:00 PM#)
            Assert.Equal(" (Joined = '01 Mar 2024 00:00:00.000') ", q.QueryString(False))
            ' The second date loses its 11 PM time as well. Against the database, only Naidoo's
            ' join date lies in this range.
            Pick(q, 1, #3/1/2024#, #3/31/2024 11:00:00 PM#)
            Assert.Equal(" (Joined BETWEEN '01 Mar 2024 00:00:00.000' AND '31 Mar 2024 00:00:00.000') ", q.QueryString(False))
            Assert.Equal("Naidoo", Db.Surnames(q.QueryString(False)))
            ' Indexes 7, 8 and 9 compare the year, month and day parts with the two number boxes.
            ' The row then shows those boxes and the "and" label instead of the date pickers.
            Pick(q, 7, "2018", "2024")
            Assert.Equal(" (YEAR(Joined) BETWEEN 2018 AND 2024) ", q.QueryString(False))
            Assert.Equal("lblAnd,txtNo1,txtNo2", Shown())
            Pick(q, 8, "3", "6")
            Assert.Equal(" (Month(Joined) BETWEEN 3 AND 6) ", q.QueryString(False))
            Pick(q, 9, "1", "15")
            Assert.Equal(" (Day(Joined) BETWEEN 1 AND 15) ", q.QueryString(False))
            ' Condition 3 shows only the first date picker.
            Pick(q, 3)
            Assert.Equal("dtDate1", Shown())
        End Using
    End Sub

    <Fact>
    Public Sub BirthdayConditionsCallTheBirthdayFunction()
        Dim q As queryItem = Row(New C_DBField("DOB", E_DataTypes.TypeBirthday, "Born"))
        Pick(q, 0, #3/14/1981 8:00:00 AM#)
        ' For a single date, dbo.Birthday gets the same day as both bounds, here with the time
        ' text "12:00:00.00" even though the picked time was 8 AM.
        Assert.Equal(" ( dbo.Birthday(DOB, '14 Mar 1981 12:00:00.00', '14 Mar 1981 12:00:00.00') = 1) ", q.QueryString(False))
        Assert.Equal("O'Brien", Db.Surnames(q.QueryString(False)))
        Pick(q, 1, #3/1/2024#, #3/31/2024#)
        ' A range passes its two dates without any time part.
        Assert.Equal(" ( dbo.Birthday(DOB, '01 Mar 2024', '31 Mar 2024') = 1) ", q.QueryString(False))
        Assert.Equal("O'Brien,Smith", Db.Surnames(q.QueryString(False)))
        ' Over New Year, with both dates in one year, as the SQL function ignores the years.
        Pick(q, 1, #12/1/2026#, #1/31/2026#)
        Assert.Equal("Naidoo", Db.Surnames(q.QueryString(False)))
    End Sub

    <Fact>
    Public Sub RowsWithAConditionJoinWithAndOrOr()
        ' The flag starts False, so the first row that gives a condition gets no join word.
        Dim bAnd As Boolean = False
        ' A row with no condition chosen, or with no field, gives nothing and leaves the flag alone.
        Assert.Equal("", Row(New C_DBField("Surname", E_DataTypes.TypeString, "Surname")).QueryString(bAnd))
        Dim none As New queryItem
        ' Without the third argument, this row uses the default join.
        none.Initialize(1, New ArrayList)
        Assert.Equal("", none.QueryString(bAnd))
        Assert.False(bAnd)

        Dim a As queryItem = Row(New C_DBField("Surname", E_DataTypes.TypeString, "Surname"))
        Pick(a, 0, "Smith")
        Dim b As queryItem = Row(New C_DBField("Balance", E_DataTypes.TypeNumeric, "Balance"), True)
        Pick(b, 3, "100")
        Dim c As queryItem = Row(New C_DBField("FirstName", E_DataTypes.TypeString, "FirstName"))
        Pick(c, 0, "John")
        ' Between rows come a line break and the later row's own join word: OR for b, which was
        ' made with UseOrJoin True, and AND for c.
        Assert.Equal(" (Surname = 'Smith') " & vbCrLf & " OR (Balance > 100) " & vbCrLf & " AND (FirstName = 'John') ",
                     a.QueryString(bAnd) & b.QueryString(bAnd) & c.QueryString(bAnd))
        ' A ConditionCombo after the rows joins with AND.
        Dim cc As New ConditionCombo
        ' Only the first box is passed, and condition 3 gives "=". The flag left True by the rows
        ' makes the combo's text start with " AND ".
        cc.Load(1, ConditionCombo.E_ConditionTypes.TypeString, "Surname", New TextBox With {.Text = "x"})
        cc.SelectedIndex = 3
        Assert.Equal(" AND Surname = 'x'", cc.ConditionString(bAnd))
    End Sub
End Class
