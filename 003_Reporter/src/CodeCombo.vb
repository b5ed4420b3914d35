''' <summary>
''' Choicelist item
''' </summary>
Public Class C_Comboitem
    ''' <summary>
    ''' Key is the hidden identifier that the lookup methods match; in CodeCombo it holds the
    ''' CodeGUID text.
    ''' </summary>
    Public Key As String
    Public Value As String
    Public Ordinal As Integer

    Public Sub New(ByVal TheKey As String, ByVal TheValue As String)
        Key = TheKey
        Value = TheValue
        Ordinal = 0
    End Sub

    ''' <summary>
    ''' The ComboBox draws each item through ToString, so the list shows Value rather than Key.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Value
    End Function
End Class

''' <summary>
''' Functions for handling combo boxes
''' </summary>
Public Class C_ComboUtils
    ''' <summary>
    ''' The loop does not stop at a match, so with duplicate keys the last match wins. Every item
    ''' must be a C_Comboitem or the cast throws. With Position set and no match, SelectedIndex
    ''' becomes -1 and the selection clears.
    ''' </summary>
    Public Function FindByKey(ByVal TheBox As ComboBox, ByVal KeyValue As String, Optional ByVal Position As Boolean = False) As String
        Dim ix As Integer = -1
        For i As Integer = 0 To TheBox.Items.Count - 1
            If CType(TheBox.Items.Item(i), C_Comboitem).Key = KeyValue Then
                ix = i
            End If
        Next
        If Position = True Then
            TheBox.SelectedIndex = ix
        End If
        Return ix
    End Function
    ''' <summary>
    ''' Same scan as FindByKey, but it compares the displayed Value.
    ''' </summary>
    Public Function FindByValue(ByVal TheBox As ComboBox, ByVal Value As String, Optional ByVal Position As Boolean = False) As String
        Dim ix As Integer = -1
        For i As Integer = 0 To TheBox.Items.Count - 1
            If CType(TheBox.Items.Item(i), C_Comboitem).Value = Value Then
                ix = i
            End If
        Next
        If Position = True Then
            TheBox.SelectedIndex = ix
        End If
        Return ix
    End Function
End Class

''' <summary>
''' Inherited combobox with coding list
''' </summary>
Public Class CodeCombo
    Inherits ComboBox
    Private _Category As String

    ''' <summary>
    ''' Adding the control to the designer's container lets that container dispose it with the form.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        Container.Add(Me)
    End Sub
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' CodeCombo
        Me.AutoCompleteMode = Windows.Forms.AutoCompleteMode.Append
        Me.AutoCompleteSource = Windows.Forms.AutoCompleteSource.ListItems
        ' DropDownList allows only picks from the list; Load switches the style when CanAdd is
        ' set.
        Me.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
    End Sub

    Public Property Category() As String
        Get
            Return _Category
        End Get
        Set(ByVal Value As String)
            _Category = Value
        End Set
    End Property

    ''' <summary>
    ''' Reuses the category stored through the Category property, so the query filters on whatever
    ''' that property holds at the time of the call.
    ''' </summary>
    Public Sub Load(ByVal CanAdd As Boolean)
        ' Load choice list into code combo if a category is selected during design time
        Load(_Category, CanAdd)
    End Sub

    Public Sub Load(ByVal Category As String, ByVal CanAdd As Boolean)
        ' Load choice list into code combo
        _Category = Category
        ' The list is cleared before the query, so a failed load leaves an empty list rather than
        ' the previous codes.
        Me.Items.Clear()
        ' CanAdd lets the user type a value that is not in the list.
        Me.DropDownStyle = IIf(CanAdd, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)

        Dim conn As New SqlClient.SqlConnection(DBEngine.ConnectionString)
        Try
            Dim com As New SqlClient.SqlCommand("SELECT CodeGUID, Description FROM Codes WHERE Category = @Category ORDER BY Description", conn)
            ' The category is passed as a parameter rather than joined into the SQL text.
            com.Parameters.AddWithValue("@Category", Category)
            conn.Open()
            Dim result As SqlClient.SqlDataReader = com.ExecuteReader
            Do While result.Read
                ' Column 0 (CodeGUID) becomes the Key and column 1 (Description) the shown Value;
                ' rows arrive sorted by Description.
                Me.Items.Add(New C_Comboitem(result(0).ToString, result(1).ToString))
            Loop
            result.Close()
        Catch ex As Exception
            ' Errors go to DBEngine.LastError and are shown; the method then returns normally,
            ' keeping whatever items were added before the failure.
            DBEngine.LastError = ex.Message
            MessageBox.Show(DBEngine.LastError, "Error loading codes", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Dispose in Finally closes the connection on both success and failure.
            conn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike FindByKey, this stops at the first match and returns nothing; no match sets
    ''' SelectedIndex to -1.
    ''' </summary>
    Public Sub FindKey(ByVal theKey As String)
        ' Find list item by key
        For Each obj As C_Comboitem In Me.Items
            If obj.Key = theKey Then
                Me.SelectedItem = obj
                Exit Sub
            End If
        Next
        Me.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Same as FindKey, but matched against the displayed Value.
    ''' </summary>
    Public Sub FindValue(ByVal theValue As String)
        ' Find list item by value
        For Each obj As C_Comboitem In Me.Items
            If obj.Value = theValue Then
                Me.SelectedItem = obj
                Exit Sub
            End If
        Next
        Me.SelectedIndex = -1
    End Sub
End Class
