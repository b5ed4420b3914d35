''' <summary>
''' Builds one condition row of a query filter. For a database field it offers comparisons suited to
''' the field's type, shows the matching input controls, and turns the user's choice into a
''' parenthesized SQL WHERE fragment. Initialize binds the row to a field and a join word, LoadCombo
''' fills the condition list, the SelectedIndexChanged handler swaps which inputs are visible, and
''' QueryString reads those inputs back. C_ConditionItem pairs display text with an SQL template in
''' which "|" marks the first value and "~" the second. The handler and QueryString pick their
''' behavior by list index, so both depend on the exact order in which LoadCombo adds items.
''' </summary>
Public Class queryItem

    Private _Language As Integer = 0
    ''' <summary>
    ''' The join word placed before this row's clause when an earlier row has already produced one.
    ''' Initialize sets it to " OR " when UseOrJoin is True and to " AND " otherwise.
    ''' </summary>
    Private _Join As String

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cboCondition.Visible = True
        ' The text box, both number boxes and the pick list are moved to dtDate1's top, so every
        ' input shares one position. Only the inputs the current condition needs are made visible.
        txtText.Visible = False
        txtText.Top = dtDate1.Top
        txtNo1.Visible = False
        txtNo1.Top = dtDate1.Top
        txtNo2.Visible = False
        txtNo2.Top = dtDate1.Top
        dtDate1.Visible = False
        lblAnd.Visible = False
        dtDate2.Visible = False
        cboPickList.Visible = False
        cboPickList.Top = dtDate1.Top

    End Sub

    Public Sub Initialize(ByVal Language As Integer, _
                          ByVal DBFields As ArrayList, _
                          Optional ByVal UseOrJoin As Boolean = False)

        _Language = Language

        If UseOrJoin Then
            _Join = " OR "
        Else
            _Join = " AND "
        End If


        ' Each pass overwrites the label text and Tag, so after the loop the row is bound to the
        ' last field in DBFields. With an empty list the Tag stays unset.
        For Each item As C_DBField In DBFields
            lblColumnName.Text = item.FieldName
            lblColumnName.Tag = item
            LoadCombo()
            ' Clear runs after LoadCombo, so the row starts with no condition selected and every
            ' input hidden, even though LoadCombo chose index 0.
            Clear()
        Next


        lblAnd.Text = "and"
        cmdClear.Text = "Clear"

    End Sub

    ''' <summary>
    ''' Rebuilds the condition list for the bound field's DataType and shows the default input for
    ''' that type. Each entry is an SQL template that is appended after the field name. Any
    ''' exception is swallowed, and the list keeps whatever was added before it.
    ''' </summary>
    Private Sub LoadCombo()
        Try
            cboCondition.Items.Clear()

            Dim ci As C_ConditionItem
            ' The insertion order below defines the indices tested elsewhere. String 7, Numeric 2,
            ' Date 1 and Birthday 1 are the between entries, and Date 7 to 9 are the year, month
            ' and day ranges. Reordering breaks both the handler and QueryString.
            Select Case CType(lblColumnName.Tag, C_DBField).DataType
                Case E_DataTypes.TypeString
                    ci = New C_ConditionItem(" = '|'", "is")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" <> '|'", "is not")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" LIKE '|%'", "starts with")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" LIKE '%|'", "ends with")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" LIKE '%|%'", "contains")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" IS NULL", "is blank")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" IS NOT NULL", "is not blank")
                    cboCondition.Items.Add(ci)
                    ' The string between range takes its two bounds from txtNo1 and txtNo2, not
                    ' from txtText.
                    ci = New C_ConditionItem(" BETWEEN '|' AND '~'", "is between")
                    cboCondition.Items.Add(ci)

                    txtText.Visible = True
                    txtNo1.Visible = False
                    txtNo2.Visible = False
                    dtDate1.Visible = False
                    lblAnd.Visible = False
                    dtDate2.Visible = False
                    cboPickList.Visible = False
                Case E_DataTypes.TypeNumeric
                    ci = New C_ConditionItem(" = |", "is equal to")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" <> |", "is not equal to")
                    cboCondition.Items.Add(ci)
                    ' Numeric between keeps the quoted template, and QueryString strips the quotes
                    ' after substitution.
                    ci = New C_ConditionItem(" BETWEEN '|' AND '~'", "is between")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" > |", "is more than")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" < |", "is less than")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" IS NULL", "is blank")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" IS NOT NULL", "is not blank")
                    cboCondition.Items.Add(ci)

                    txtNo1.Visible = True
                    txtNo2.Visible = False
                    txtText.Visible = False
                    dtDate1.Visible = False
                    lblAnd.Visible = False
                    dtDate2.Visible = False
                    cboPickList.Visible = False
                Case E_DataTypes.TypeDate
                    ci = New C_ConditionItem(" = '|'", "is equal to")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" BETWEEN '|' AND '~'", "is between")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" <> '|'", "is not equal to")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" > '|'", "is after")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" < '|'", "is before")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" IS NULL", "is blank")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" IS NOT NULL", "is not blank")
                    cboCondition.Items.Add(ci)
                    ' These three templates are never substituted. QueryString builds the YEAR,
                    ' Month or Day expressions itself from the two number boxes.
                    ci = New C_ConditionItem(" YEARBETWEEN '|' AND '~'", "year is between")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" MONTHBETWEEN '|' AND '~'", "month is between")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" DAYBETWEEN '|' AND '~'", "day is between")
                    cboCondition.Items.Add(ci)

                    txtText.Visible = False
                    dtDate1.Visible = True
                    txtNo1.Visible = False
                    txtNo2.Visible = False
                    lblAnd.Visible = False
                    dtDate2.Visible = False
                    cboPickList.Visible = False
                Case E_DataTypes.TypeBirthday
                    ci = New C_ConditionItem(" = '|'", "is equal to")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" BETWEEN '|' AND '~'", "is between")
                    cboCondition.Items.Add(ci)

                    txtText.Visible = False
                    dtDate1.Visible = True
                    txtNo1.Visible = False
                    txtNo2.Visible = False
                    lblAnd.Visible = False
                    dtDate2.Visible = False
                    cboPickList.Visible = False
                Case E_DataTypes.TypePickList
                    ci = New C_ConditionItem(" = '|'", "is")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" <> '|'", "is not")
                    cboCondition.Items.Add(ci)
                    ci = New C_ConditionItem(" LIKE '|%'", "starts with")
                    cboCondition.Items.Add(ci)

                    ' The drop-down is filled from the field's PickList string, which is Nothing
                    ' when the three-argument C_DBField constructor was used.
                    cboPickList.Load(CType(lblColumnName.Tag,  _
                        C_DBField).PickList, False)

                    txtText.Visible = False
                    txtNo1.Visible = False
                    txtNo2.Visible = False
                    dtDate1.Visible = False
                    lblAnd.Visible = False
                    dtDate2.Visible = False
                    cboPickList.Visible = True
            End Select

            ' Setting index 0 raises SelectedIndexChanged, which applies the visibility rules for
            ' the first entry.
            cboCondition.SelectedIndex = 0
            cboCondition.Visible = True
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Shows only the inputs the chosen condition needs, based on the field type and the selected
    ''' index. The NULL check at the end then hides everything, since blank tests take no value.
    ''' </summary>
    Private Sub cboCondition_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCondition.SelectedIndexChanged
        Select Case CType(lblColumnName.Tag, C_DBField).DataType
            Case E_DataTypes.TypeDate
                cboPickList.Visible = False
                If cboCondition.SelectedIndex = 1 Then
                    txtText.Visible = False
                    dtDate1.Visible = True
                    lblAnd.Visible = True
                    dtDate2.Visible = True
                    txtNo1.Visible = False
                    txtNo2.Visible = False
                ElseIf cboCondition.SelectedIndex = 7 Or _
                    cboCondition.SelectedIndex = 8 Or cboCondition.SelectedIndex = 9 Then
                    ' Year, month and day ranges are entered as plain numbers in the two number
                    ' boxes rather than as dates.
                    txtText.Visible = False
                    dtDate1.Visible = False
                    dtDate2.Visible = False
                    lblAnd.Visible = True
                    txtNo1.Visible = True
                    txtNo2.Visible = True
                Else
                    txtText.Visible = False
                    dtDate1.Visible = True
                    lblAnd.Visible = False
                    dtDate2.Visible = False
                    txtNo1.Visible = False
                    txtNo2.Visible = False
                End If
            Case E_DataTypes.TypeBirthday
                cboPickList.Visible = False
                txtText.Visible = False
                dtDate1.Visible = True
                If cboCondition.SelectedIndex = 1 Then
                    lblAnd.Visible = True
                    dtDate2.Visible = True
                Else
                    lblAnd.Visible = False
                    dtDate2.Visible = False
                End If
            Case E_DataTypes.TypeNumeric
                If cboCondition.SelectedIndex = 2 Then
                    txtNo1.Visible = True
                    txtNo2.Visible = True
                    lblAnd.Visible = True
                Else
                    txtNo1.Visible = True
                    lblAnd.Visible = False
                    txtNo2.Visible = False
                End If
                txtText.Visible = False
                dtDate1.Visible = False
                dtDate2.Visible = False
                cboPickList.Visible = False
            Case E_DataTypes.TypeString
                cboPickList.Visible = False
                dtDate1.Visible = False
                lblAnd.Visible = False
                ' Index 7 is the string between entry, whose bounds come from the two number
                ' boxes.
                If cboCondition.SelectedIndex = 7 Then
                    txtText.Visible = False
                    txtNo1.Visible = True
                    txtNo2.Visible = True
                    lblAnd.Visible = True
                Else
                    txtNo1.Visible = False
                    lblAnd.Visible = False
                    txtNo2.Visible = False
                    txtText.Visible = True
                End If
            Case E_DataTypes.TypePickList
                ' The pick list stays visible for every pick-list condition. The NULL block below
                ' never hides it, because no pick-list template contains NULL.
                cboPickList.Visible = True

        End Select

        ' Clear sets the index to -1, which also raises this handler, so the cast below is
        ' guarded.
        If cboCondition.SelectedIndex > -1 Then
            With CType(cboCondition.SelectedItem, C_ConditionItem)
                If .ConditionString.Contains("NULL") Then
                    txtText.Visible = False
                    dtDate1.Visible = False
                    lblAnd.Visible = False
                    dtDate2.Visible = False
                    txtNo1.Visible = False
                    txtNo2.Visible = False
                    cboPickList.Visible = False
                End If
            End With
        End If

    End Sub
    ''' <summary>
    ''' Returns this row's WHERE fragment, or an empty string when no condition is selected, no
    ''' pick-list value is chosen, or anything throws. The caller shares bAnd across rows. The first
    ''' row that yields text returns " (clause) " and sets bAnd to True, and later rows add a line
    ''' break and _Join in front.
    ''' </summary>
    Public Function QueryString(ByRef bAnd As Boolean) As String
        Dim strQuery As New System.Text.StringBuilder
        Dim strreturn As String = String.Empty

        Try
            ' With no selection, SelectedItem is Nothing, so this line throws and the Catch
            ' returns an empty string; that is how a cleared row drops out of the query. NULL
            ' tests need no value: a field Phone with "is blank" yields "Phone IS NULL".
            if CType(cboCondition.SelectedItem, C_ConditionItem).ConditionString.Contains("NULL") then
                strQuery.Append(CType(lblColumnName.Tag,  _
                    C_DBField).FieldName)
                strQuery.Append(CType(cboCondition.SelectedItem, _
                    C_ConditionItem).ConditionString)
            Else
                Select Case CType(lblColumnName.Tag, C_DBField).dataType
                    Case E_DataTypes.TypeBirthday
                        if cboCondition.SelectedIndex = 1 Then
                            ' The clause requires the database function dbo.Birthday to return 1
                            ' when given the field and the two date bounds from dtDate1 and
                            ' dtDate2.
                            strQuery.Append(" dbo.Birthday(" & CType(lblColumnName.Tag, _
                                C_DBField).FieldName & ", '|', '~') = 1")
                            strQuery.Replace("|", dtDate1.Value.Date.ToString("dd MMM yyyy"))
                            strQuery.Replace("~", dtDate2.Value.Date.ToString("dd MMM yyyy"))
                        Else
                            strQuery.Append(" dbo.Birthday(" & CType(lblColumnName.Tag, _
                                C_DBField).FieldName & ", '|', '~') = 1")
                            ' For the equal-to choice, both placeholders receive dtDate1, so the
                            ' function gets the same bound twice.
                            strQuery.Replace("|", dtDate1.Value.Date.ToString("dd MMM yyyy hh:mm:ss.sss"))
                            strQuery.Replace("~", dtDate1.Value.Date.ToString("dd MMM yyyy hh:mm:ss.sss"))
                        End if
                    Case E_DataTypes.TypeDate
                        if cboCondition.SelectedIndex = 1 Then
                            strQuery.Append(CType(lblColumnName.Tag, _
                                C_DBField).FieldName)
                            strQuery.Append(CType(cboCondition.SelectedItem, _
                                C_ConditionItem).ConditionString)
                            ' Value.Date drops the time of day, so each bound is midnight of the
                            ' chosen day, written with a 24-hour clock.
                            strQuery.Replace("|", dtDate1.Value.Date.ToString("dd MMM yyyy HH:mm:ss.fff"))
                            strQuery.Replace("~", dtDate2.Value.Date.ToString("dd MMM yyyy HH:mm:ss.fff"))
                        Else
                            If cboCondition.SelectedIndex = 7 Then
                                ' Year, month and day ranges ignore the templates and compare one
                                ' part of the date with two numbers. Val turns text with no
                                ' leading number into 0, so Month with "1" and "3" gives
                                ' "Month(field) BETWEEN 1 AND 3", and empty boxes give BETWEEN 0
                                ' AND 0.
                                strQuery.Append("YEAR(" & CType(lblColumnName.Tag, _
                                    C_DBField).FieldName & ")" & _
                                    " BETWEEN ")
                                strQuery.Append(Val(txtNo1.Text) & _
                                    " AND " & Val(txtNo2.Text))
                            ElseIf cboCondition.SelectedIndex = 8 Then
                                strQuery.Append("Month(" & CType(lblColumnName.Tag, _
                                    C_DBField).FieldName & ")" & _
                                    " BETWEEN ")
                                strQuery.Append(Val(txtNo1.Text) & _
                                    " AND " & Val(txtNo2.Text))
                            ElseIf cboCondition.SelectedIndex = 9 Then
                                strQuery.Append("Day(" & CType(lblColumnName.Tag, _
                                    C_DBField).FieldName & ")" & _
                                    " BETWEEN ")
                                strQuery.Append(Val(txtNo1.Text) & _
                                    " AND " & Val(txtNo2.Text))
                            Else
                                strQuery.Append(CType(lblColumnName.Tag, _
                                    C_DBField).FieldName)
                                strQuery.Append(CType(cboCondition.SelectedItem, _
                                    C_ConditionItem).ConditionString)

                                ' These templates contain only "|", so no second value is needed.
                                strQuery.Replace("|", dtDate1.Value.Date.ToString("dd MMM yyyy HH:mm:ss.fff"))

                            End If
                        End If
                    Case E_DataTypes.TypeString
                        if cboCondition.SelectedIndex = 7 Then
                            strQuery.Append(CType(lblColumnName.Tag, _
                                C_DBField).FieldName)
                            strQuery.Append(CType(cboCondition.SelectedItem, _
                                C_ConditionItem).ConditionString)
                            ' Apostrophes are doubled so the text stays inside the quoted SQL
                            ' literal; for example, it's becomes 'it''s'.
                            strQuery.Replace("|", txtNo1.Text.Replace("'", "''"))
                            strQuery.Replace("~", txtNo2.Text.Replace("'", "''"))
                        Else

                            strQuery.Append(CType(lblColumnName.Tag, _
                                C_DBField).FieldName)
                            strQuery.Append(CType(cboCondition.SelectedItem, _
                                C_ConditionItem).ConditionString)
                            ' The LIKE templates wrap the text with %, so "contains" with ab gives
                            ' "Name LIKE '%ab%'".
                            strQuery.Replace("|", txtText.Text.Replace("'", "''"))
                        End If
                    Case E_DataTypes.TypeNumeric
                        if cboCondition.SelectedIndex = 2 Then
                            strQuery.Append(CType(lblColumnName.Tag, _
                            C_DBField).FieldName)
                            strQuery.Append(CType(cboCondition.SelectedItem, _
                                C_ConditionItem).ConditionString)
                            strQuery.Replace("|", Val(txtNo1.Text))
                            strQuery.Replace("~", Val(txtNo2.Text))
                            ' Removing every apostrophe turns the quoted between template into a
                            ' numeric one, so 10 and 20 give "Qty BETWEEN 10 AND 20".
                            strQuery.Replace("'", "")
                        Else
                            strQuery.Append(CType(lblColumnName.Tag, _
                                C_DBField).FieldName)
                            strQuery.Append(CType(cboCondition.SelectedItem, _
                                C_ConditionItem).ConditionString)
                            ' Val keeps the leading number and returns 0 for text without one, so
                            ' "12kg" gives "Qty = 12".
                            strQuery.Replace("|", Val(txtNo1.Text))
                        End If

                    Case E_DataTypes.TypePickList
                        ' An empty pick-list text leaves the builder empty, so this row
                        ' contributes nothing.
                        If cboPickList.Text <> String.Empty Then
                            strQuery.Append(CType(lblColumnName.Tag, _
                                C_DBField).FieldName)
                            strQuery.Append(CType(cboCondition.SelectedItem, _
                                C_ConditionItem).ConditionString)
                            strQuery.Replace("|", cboPickList.Text.Replace("'", "''"))
                        End If
                End Select
            End If

            If strQuery.ToString = String.Empty Then
                strreturn = String.Empty
            Else
                If bAnd Then
                    ' For example, with OR joining, a second row gives a line break followed by "
                    ' OR (Age > 5) ".
                    strreturn = vbCrLf & _Join & "(" & strQuery.ToString & ") "
                Else
                    bAnd = True
                    strreturn = " (" & strQuery.ToString & ") "
                End If
            End If
        Catch ex As Exception
            ' Any failure, including the unselected case above, yields an empty string and leaves
            ' bAnd unchanged.
            strreturn = String.Empty
        End Try
        Return strreturn
    End Function

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Clear()
    End Sub
    ''' <summary>
    ''' Resets the row to no condition and empty inputs. Setting SelectedIndex to -1 raises
    ''' SelectedIndexChanged, and the visibility lines after it override whatever that handler
    ''' showed.
    ''' </summary>
    Public Sub Clear()
        cboCondition.SelectedIndex = -1
        cboCondition.Text = String.Empty
        txtText.Text = String.Empty
        ' Both date pickers return to the current date and time.
        dtDate1.Value = Now
        dtDate2.Value = Now
        cboPickList.SelectedItem = -1
        txtText.Visible = False
        dtDate1.Visible = False
        lblAnd.Visible = False
        dtDate2.Visible = False
        cboPickList.Visible = False
        txtNo1.Visible = False
        txtNo2.Visible = False
        txtNo1.Text = String.Empty
        txtNo2.Text = String.Empty
    End Sub

    Private Sub queryItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
''' <summary>
''' A combo entry. ToString gives the text the combo shows, while ConditionString keeps the SQL
''' template that QueryString appends after the field name.
''' </summary>
Public Class C_ConditionItem
    Public ConditionString As String
    Public DisplayString As String


    Public Sub New(ByVal Condition As String, ByVal Display As String)
        ConditionString = Condition
        DisplayString = Display
    End Sub
    Public Overrides Function ToString() As String
        Return DisplayString
    End Function


End Class
''' <summary>
''' Read-only description of one queryable field. ToString returns the description, so lists that
''' hold it show that text rather than the column name.
''' </summary>
Public Class C_DBField
    Private _FieldName As String = String.Empty
    Private _Description As String = String.Empty
    Private _DataType As E_DataTypes
    ''' <summary>
    ''' Stays Nothing unless the four-argument constructor is used.
    ''' </summary>
    Private _PickList As String = Nothing
    Public ReadOnly Property FieldName() As String
        Get
            Return _FieldName
        End Get
    End Property
    Public ReadOnly Property DataType() As E_DataTypes
        Get
            Return _DataType
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Return _Description
        End Get
    End Property
    Public ReadOnly Property PickList() As String
        Get
            Return _PickList
        End Get
    End Property
    Public Sub New(ByVal FieldName As String, ByVal DataType As E_DataTypes, _
                   ByVal Description As String)
        _DataType = DataType
        _FieldName = FieldName
        _Description = Description
    End Sub
    Public Sub New(ByVal FieldName As String, ByVal DataType As E_DataTypes, _
                   ByVal Description As String, ByVal PickList As String)
        _DataType = DataType
        _FieldName = FieldName
        _Description = Description
        _PickList = PickList
    End Sub
    Public Overrides Function ToString() As String
        Return _Description
    End Function
End Class
