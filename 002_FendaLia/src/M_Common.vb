Public Module M_Common

    ''' <summary>
    ''' Codes.Category; the order is F_Codes' list of categories.
    ''' </summary>
    Public Enum CategoryEnum
        Language = 0
        MaritalStatus = 1
        Title = 2
        InteractionType = 3
        Medical = 4
    End Enum

    Public Enum ModeEnum
        Add
        Edit
        AddWithPick
    End Enum

    ''' <summary>
    ''' This session's own copy of Contacts (made with SELECT INTO), so sessions do not share tags.
    ''' </summary>
    Public _tmpContacts As String = "tmpContacts" & Guid.NewGuid.ToString("N")

    Public RegInfo As New C_Registration

    ''' <summary>
    ''' Set by F_Login. CurrentUser(privilege) reads its isGranted.
    ''' </summary>
    Public CurrentUser As C_User

    ''' <summary>
    ''' Fills the combo with the codes of one category as C_Comboitem(Key = CodeGUID).
    ''' </summary>
    Public Sub LoadCombo(ByVal Combo As ComboBox, ByVal Category As CategoryEnum)
        Combo.Items.Clear()
        Using cn As New SqlClient.SqlConnection(MySettings.ConnectionString), cmd As New SqlClient.SqlCommand("SELECT CodeGUID, Description FROM Codes WHERE Category = @Category ORDER BY Description", cn)
            cmd.Parameters.AddWithValue("@Category", CInt(Category))
            cn.Open()
            Using r As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While r.Read()
                    Dim Item As New C_Comboitem
                    Item.Key = r(0).ToString
                    Item.Description = r(1).ToString
                    Combo.Items.Add(Item)
                End While
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Selects the item whose Key is Key, or none.
    ''' </summary>
    Public Sub SetCombo(ByVal Combo As ComboBox, ByVal Key As String)
        Combo.SelectedIndex = -1
        For Each Item As C_Comboitem In Combo.Items
            If String.Equals(Item.Key, Key, StringComparison.OrdinalIgnoreCase) Then Combo.SelectedItem = Item : Exit For
        Next
    End Sub

    ''' <summary>
    ''' Moves the grid to the first row whose column ColumnName holds Value.
    ''' </summary>
    Public Sub FindRow(ByVal TheForm As Form, ByVal Grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal ColumnName As String, ByVal Value As Object)
        For i As Integer = 0 To Grid.RowCount - 1
            Dim dr As DataRow = Grid(Grid.RowBookmark(i)).Row
            If dr(ColumnName).ToString = Value.ToString Then Grid.Row = i : Exit For
        Next
    End Sub

    ''' <summary>
    ''' Writes a phone number as +digits: a leading 0 becomes the CountryCode setting and 00 a "+".
    ''' Returns "" when the result is not 7 to 15 digits.
    ''' </summary>
    Public Function FixNumber(ByVal Number As String) As String
        Dim n As String = Text.RegularExpressions.Regex.Replace(Number & "", "[\s\-\(\)\./]", "")
        If n.StartsWith("00") Then
            n = "+" & n.Substring(2)
        ElseIf n.StartsWith("0") Then
            n = "+" & MySettings.CountryCode.Trim.TrimStart("+"c) & n.Substring(1)
        ElseIf Not n.StartsWith("+") Then
            n = "+" & n
        End If
        Return If(Text.RegularExpressions.Regex.IsMatch(n, "^\+\d{7,15}$"), n, "")
    End Function

    ''' <summary>
    ''' True when the SMS gateway answers a credits request.
    ''' </summary>
    Public Function isOnline() As Boolean
        Try
            Dim api As New MyMobileAPI_FIX
            If MySettings.ProxyURL <> String.Empty Then api.Proxy = New System.Net.WebProxy(MySettings.ProxyURL, MySettings.ProxyPort)
            api.Credits_STR(MySettings.MyMobileUser, MySettings.MyMobilePassword)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
