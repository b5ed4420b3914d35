''' <summary>
''' ConditionCombo.ConditionString: values in each type's conditions, blanks and nothing or half a range chosen.
''' </summary>
Public Class ConditionComboTests
    ''' <summary>
    ''' Both boxes are shared by every combo a test builds, and each Box call rewrites their text,
    ''' so a combo has to be read before the next Box call.
    ''' </summary>
    Private ReadOnly One As New TextBox, Two As New TextBox

    Private Function Box(ByVal Kind As ConditionCombo.E_ConditionTypes, ByVal Index As Integer, ByVal A As String,
                         Optional ByVal B As String = "") As ConditionCombo
        Dim c As New ConditionCombo
        ' Load receives the boxes before their text is set, and the assertions still see that
        ' text, so ConditionString reads the boxes when it runs, not at load.
        c.Load(1, Kind, "F", One, Two)
        c.SelectedIndex = Index
        One.Text = A
        Two.Text = B
        Return c
    End Function

    <Fact>
    Public Sub ValuesGoIntoTheChosenCondition()
        Assert.Equal("F = 'O''Brien'", Box(ConditionCombo.E_ConditionTypes.TypeString, 3, "O'Brien").ConditionString(False))
        Assert.Equal("F LIKE 'O''B%'", Box(ConditionCombo.E_ConditionTypes.TypeString, 5, "O'B").ConditionString(False))
        ' The second value "20.5abc" comes out as 20.5, so only its leading number is kept.
        Assert.Equal("F BETWEEN 10 AND 20.5", Box(ConditionCombo.E_ConditionTypes.TypeNumber, 7, "10", "20.5abc").ConditionString(False))
        ' The inputs "2024-03-01" and "3/31/2024" have different layouts but come out in the same
        ' day, month name, year form.
        Assert.Equal("F BETWEEN '01 Mar 2024' AND '31 Mar 2024'", Box(ConditionCombo.E_ConditionTypes.TypeDate, 9, "2024-03-01", "3/31/2024").ConditionString(False))
        Assert.Equal("F < '01 Mar 2024'", Box(ConditionCombo.E_ConditionTypes.TypeDate, 5, "1 March 2024").ConditionString(False))
        Assert.Equal("F = '14 Mar 1981'", Box(ConditionCombo.E_ConditionTypes.TypeBirtday, 3, "1981-03-14").ConditionString(False))
        ' A date that does not read as one gives nothing.
        Assert.Equal("", Box(ConditionCombo.E_ConditionTypes.TypeDate, 3, "soon").ConditionString(False))
    End Sub

    <Fact>
    Public Sub BlanksNeedNoValueAndNothingChosenGivesNothing()
        ' ConditionString changes this flag. Calls that give an empty string leave it False. The
        ' first call that gives a condition sets it True, and every later condition then starts
        ' with " AND ".
        Dim bAND As Boolean = False
        Assert.Equal("", Box(ConditionCombo.E_ConditionTypes.TypeString, -1, "x").ConditionString(bAND))
        ' Index 0 gives nothing even with a value typed.
        Assert.Equal("", Box(ConditionCombo.E_ConditionTypes.TypeString, 0, "x").ConditionString(bAND))
        ' Index 3 gives nothing when its box is empty, while index 1 below needs no text at all.
        Assert.Equal("", Box(ConditionCombo.E_ConditionTypes.TypeString, 3, "").ConditionString(bAND))
        ' A range without its second date gives nothing too.
        Assert.Equal("", Box(ConditionCombo.E_ConditionTypes.TypeDate, 9, "2024-03-01").ConditionString(bAND))
        Assert.False(bAND)
        Assert.Equal("F IS NULL", Box(ConditionCombo.E_ConditionTypes.TypeString, 1, "").ConditionString(bAND))
        Assert.True(bAND)
        Assert.Equal(" AND F IS NOT NULL", Box(ConditionCombo.E_ConditionTypes.TypeNumber, 2, "").ConditionString(bAND))
    End Sub
End Class
