''' <summary>
''' Condition selection box
''' </summary>
Public Class ConditionCombo
    Inherits ComboBox
    ''' <summary>
    ''' Adding to the designer's container lets it dispose the control with the form.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        Container.Add(Me)
    End Sub
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' ConditionCombo
        Me.AutoCompleteMode = Windows.Forms.AutoCompleteMode.Append
        ' Append completes typed text from the item captions.
        Me.AutoCompleteSource = Windows.Forms.AutoCompleteSource.ListItems
    End Sub

    ''' <summary>
    ''' Picks which operators Load offers and how ConditionString formats the values.
    ''' </summary>
    Public Enum E_ConditionTypes
        TypeString
        TypeDate
        TypeNumber
        TypeBirtday
    End Enum
    ''' <summary>
    ''' Column or expression that ConditionString puts in front of every fragment.
    ''' </summary>
    Private _DBField As String
    ''' <summary>
    ''' Both sources are read late-bound through a Text property: _Source gives the first value,
    ''' _Source1 the optional second value for BETWEEN.
    ''' </summary>
    Private _Source As Object
    Private _Source1 As Object
    Private _Type As E_ConditionTypes

    ''' <summary>
    ''' Each item Key is a SQL fragment appended to DBField, with "|" replaced by the first value
    ''' and "~" by the second. Index 0 is the blank entry, 1 is IS NULL and 2 is IS NOT NULL.
    ''' ConditionString branches on these indexes, so new operators must come after index 2.
    ''' </summary>
    Public Sub Load(ByVal Language As Integer, ByVal FieldType As E_ConditionTypes, ByVal DBField As String, _
                    ByVal Source As Object, Optional ByVal Source1 As Object = Nothing)
        ' Load question type into combobox
        _DBField = DBField
        _Source = Source
        _Source1 = Source1
        _Type = FieldType
        Me.Items.Clear()
        ' Language 0 gets one set of captions and any other value gets the English set; the Keys,
        ' and so the SQL, are the same in both branches.
        If Language = 0 Then
            Dim obj As C_Comboitem
            obj = New C_Comboitem("*", "")
            Me.Items.Add(obj)
            obj = New C_Comboitem(" IS NULL", "is leeg")
            Me.Items.Add(obj)
            obj = New C_Comboitem(" IS NOT NULL", "is nie leeg")
            Me.Items.Add(obj)
            Select Case _Type
                Case E_ConditionTypes.TypeDate
                    ' Date and birthday values sit inside single quotes in the SQL;
                    ' ConditionString fills the quotes with a formatted date.
                    obj = New C_Comboitem(" = '|'", "=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" <> '|'", "<>")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" < '|'", "<")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" > '|'", ">")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" >= '|'", ">=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" <= '|'", "<=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" BETWEEN '|' AND '~'", "tussen")
                    Me.Items.Add(obj)
                Case E_ConditionTypes.TypeBirtday
                    obj = New C_Comboitem(" = '|'", "=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" BETWEEN '|' AND '~'", "tussen")
                    Me.Items.Add(obj)
                Case E_ConditionTypes.TypeNumber
                    ' Number fragments have no quotes, because ConditionString inserts the result
                    ' of Val.
                    obj = New C_Comboitem(" = |", "=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" <> |", "<>")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" < |", "<")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" > |", ">")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" BETWEEN | AND ~", "tussen")
                    Me.Items.Add(obj)
                Case E_ConditionTypes.TypeString
                    obj = New C_Comboitem(" = '|'", "=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" <> '|'", "<>")
                    Me.Items.Add(obj)
                    ' The % wildcards make these prefix, suffix and contains matches, for example
                    ' Name LIKE 'ab%' for text ab.
                    obj = New C_Comboitem(" LIKE '|%'", "begin met")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" LIKE '%|'", "eindig met")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" LIKE '%|%'", "bevat")
                    Me.Items.Add(obj)
            End Select

        Else
            Dim obj As C_Comboitem
            obj = New C_Comboitem("*", "")
            Me.Items.Add(obj)

            obj = New C_Comboitem(" IS NULL", "Blank")
            Me.Items.Add(obj)

            obj = New C_Comboitem(" IS NOT NULL", "Not blank")
            Me.Items.Add(obj)

            Select Case _Type
                Case E_ConditionTypes.TypeDate
                    obj = New C_Comboitem(" = '|'", "=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" <> '|'", "<>")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" < '|'", "<")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" > '|'", ">")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" >= '|'", ">=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" <= '|'", "<=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" BETWEEN '|' AND '~'", "is between")
                    Me.Items.Add(obj)
                Case E_ConditionTypes.TypeBirtday
                    obj = New C_Comboitem(" = '|'", "=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" BETWEEN '|' AND '~'", "is between")
                    Me.Items.Add(obj)
                Case E_ConditionTypes.TypeNumber
                    obj = New C_Comboitem(" = |", "=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" <> |", "<>")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" < |", "<")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" > |", ">")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" BETWEEN | AND ~", "between")
                    Me.Items.Add(obj)
                Case E_ConditionTypes.TypeString
                    obj = New C_Comboitem(" = '|'", "=")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" <> '|'", "<>")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" LIKE '|%'", "starts with")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" LIKE '%|'", "ends with")
                    Me.Items.Add(obj)
                    obj = New C_Comboitem(" LIKE '%|%'", "contains")
                    Me.Items.Add(obj)
            End Select
        End If
        ' No item is selected after loading, so ConditionString returns an empty string until the
        ' user chooses an operator.
        Me.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Builds one WHERE fragment for this field. bAND is passed by reference and shared along a
    ''' caller's chain: when it is True the fragment starts with " AND ", and after any non-empty
    ''' fragment it is set True so the next combo adds its own " AND ".
    ''' </summary>
    Public Function ConditionString(ByRef bAND As Boolean) As String
        ' Get condition string for SQL query
        Dim sRes As String = String.Empty  ' Return value
        Dim sText As String, sParam As String
        sText = String.Empty : sParam = String.Empty

        ' These late-bound Text reads happen before the Try, so a Source of Nothing, or one
        ' without a Text member, throws to the caller instead of returning empty.
        sText = _Source.Text
        ' Without a second source sParam stays empty, which Val turns into 0 and the date branch
        ' treats as a missing end value.
        If Not _Source1 Is Nothing Then
            sParam = _Source1.Text
        End If

        Try

            Select Case Me.SelectedIndex
                ' Index -1 (nothing selected) and index 0 (the blank "*" entry) give no condition.
                Case Is < 1
                    sRes = String.Empty
                ' These operators need a value; an empty first value drops the condition and
                ' leaves bAND as it was.
                Case Is > 2
                    ' A condition has been selected
                    If sText = String.Empty Then
                        sRes = String.Empty
                    Else
                        If _Type = E_ConditionTypes.TypeString AndAlso sText <> String.Empty Then
                            ' Single quotes are doubled so the value stays inside the SQL string
                            ' literal: DBField Name, key " LIKE '|%'" and text a'b give Name LIKE
                            ' 'a''b%'.
                            sRes = _DBField & Me.SelectedItem.Key.Replace("|", sText.Replace("'", "''"))
                        End If
                        If _Type = E_ConditionTypes.TypeString AndAlso sParam <> String.Empty Then
                            ' Builds the same text as above, then "~" takes the second value with
                            ' its quotes doubled.
                            sRes = _DBField & Me.SelectedItem.Key.Replace("|", sText.Replace("'", "''"))
                            sRes = sRes.Replace("~", sParam.Replace("'", "''"))
                        End If
                        If _Type = E_ConditionTypes.TypeNumber Then
                            ' Val reads leading numeric characters and yields 0 when there are
                            ' none, so "12abc" becomes 12 and an empty second value becomes 0.
                            ' With key " BETWEEN | AND ~", texts 5 and 9 give Price BETWEEN 5 AND
                            ' 9.
                            sRes = _DBField & Me.SelectedItem.Key.Replace("|", Val(sText).ToString).Replace("~", Val(sParam).ToString)
                        End If
                        ' If sText is not a date, CType throws and the outer Catch returns an
                        ' empty string. Dates and birthdays are formatted with the current culture's
                        ' abbreviated month name.
                        If _Type = E_ConditionTypes.TypeDate OrElse _Type = E_ConditionTypes.TypeBirtday Then
                            Dim Dat1 As Date = CType(sText, Date)
                            Dim Dat2 As New Date
                            Try
                                ' An empty or unparsable second value is caught here and left at
                                ' New Date, so the condition is not aborted.
                                Dat2 = CType(sParam, Date)
                            Catch ex As Exception
                                Dat2 = New Date
                            End Try
                            sRes = _DBField & Me.SelectedItem.Key.Replace("|", Dat1.ToString("dd MMM yyyy"))
                            ' New Date, the default value, means the second value was empty or did
                            ' not parse, and a range without it gives no condition.
                            If Dat2 <> New Date Then
                                sRes = sRes.Replace("~", Dat2.ToString("dd MMM yyyy"))
                            ElseIf Me.SelectedItem.Key.Contains("~") Then
                                sRes = String.Empty
                            End If
                        End If
                        ' The prefix is added only when an earlier condition in the chain has been
                        ' written.
                        If bAND AndAlso sRes <> String.Empty Then
                            sRes = " AND " & sRes
                        End If
                        ' A dropped condition leaves bAND unchanged, so the next fragment does not
                        ' start with an AND.
                        If sRes <> String.Empty Then bAND = True
                    End If
                ' Indexes 1 and 2 are IS NULL and IS NOT NULL: the key is appended as it is and
                ' the source values are not used, for example Email IS NULL.
                Case Else
                    If bAND Then
                        sRes = " AND " & _DBField & Me.SelectedItem.Key
                    Else
                        sRes = _DBField & Me.SelectedItem.Key
                    End If
                    bAND = True
            End Select

        Catch ex As Exception
            ' Any failure inside the Try, such as a first date that does not parse, drops this
            ' condition and leaves bAND unchanged.
            sRes = String.Empty
        End Try

        Return sRes
    End Function
End Class
