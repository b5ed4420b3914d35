''' <summary>
''' Holds one Contacts row and, for that contact's ContactGUID, its groups, repeating messages,
''' appointments, interactions and transactions, each loaded by its own collection class. A contact
''' is created blank, loaded by GUID, or switched to another row by mobile number, and each of these
''' paths rebuilds all five collections from the row's ContactGUID. Save writes the contact row
''' through C_Data and then each collection in turn.
''' </summary>
Public Class C_Contact

    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Contacts", "ContactID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    Public ReadOnly Property Shortname() As String
        Get
            ' Produces "Surname, Firstname"; because GetValue turns DBNull into an empty string, a
            ' missing surname gives ", Firstname".
            Return GetValue("Surname") & ", " & GetValue("Firstname")
        End Get
    End Property

    Public Groups As C_Groups

    Public RepeatMessages As C_RepeatingMessages

    Public Appointments As C_Appointments

    Public Interactions As C_Interactions
    Public Transactions As C_Transactions

    Public Function GetValue(ByVal ColumnName As String) As Object
        Try
            Return _dr.Item(ColumnName).ToString
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub SetValue(ByVal ColumnName As String, ByVal Value As Object)
        Try
            _dr.Item(ColumnName) = Value
        Catch ex As Exception
            MessageBox.Show("Unable set set value of '" & ColumnName & "' to '" & Value & "'", "Set value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Public Sub New()

        ' The empty query supplies the schema; the new row gets a fresh GUID and Pick set to False
        ' before it is added, so Update inserts it.
        _ds = _data.Fetch("Select * From Contacts WHERE 1=0")
        _dt = _ds.Tables(0)
        _dr = _dt.NewRow
        _dr.Item("ContactGUID") = System.Guid.NewGuid
        _dr.Item("Pick") = False
        _dt.Rows.Add(_dr)
        ' Groups receives the GUID value itself while the other collections get its text; with a
        ' brand-new GUID they find no stored rows.
        Groups = New C_Groups(_dr.Item("ContactGUID"))
        RepeatMessages = New C_RepeatingMessages(_dr.Item("ContactGUID").ToString)
        Appointments = New C_Appointments(_dr.Item("ContactGUID").ToString)
        Interactions = New C_Interactions(_dr.Item("ContactGUID").ToString)
        Transactions = New C_Transactions(_dr.Item("ContactGUID").ToString)

    End Sub

    Public Sub New(ByVal ContactGUID As String)

        _ds = _data.Fetch("Select * From Contacts WHERE ContactGUID = " & M_SQLFormatting.SQLGUID(ContactGUID, False))
        _dt = _ds.Tables("Contacts")
        ' If no contact matches, Rows(0) throws and construction fails.
        _dr = _dt.Rows(0)
        Groups = New C_Groups(_dr.Item("ContactGUID"))
        RepeatMessages = New C_RepeatingMessages(_dr.Item("ContactGUID").ToString)
        Appointments = New C_Appointments(_dr.Item("ContactGUID").ToString)
        Interactions = New C_Interactions(_dr.Item("ContactGUID").ToString)
        Transactions = New C_Transactions(_dr.Item("ContactGUID").ToString)
    End Sub

    Public Function FindByMobileNumber(ByVal MobileNumber As String) As Boolean
        Try
            ' Only the first matching row is used; on a match the row and all five collections are
            ' replaced, while no match or any error returns False.
            _ds = _data.Fetch("Select * From Contacts WHERE CellPhone = " & M_SQLFormatting.SQLString(MobileNumber, False))
            _dt = _ds.Tables("Contacts")
            If _dt.Rows.Count > 0 Then
                _dr = _dt.Rows(0)
                Groups = New C_Groups(_dr.Item("ContactGUID"))
                RepeatMessages = New C_RepeatingMessages(_dr.Item("ContactGUID").ToString)
                Appointments = New C_Appointments(_dr.Item("ContactGUID").ToString)
                Interactions = New C_Interactions(_dr.Item("ContactGUID").ToString)
                Transactions = New C_Transactions(_dr.Item("ContactGUID").ToString)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Save()
        Try
            ' The contact row is written before its collections, so a failure in a later
            ' collection save leaves the earlier saves in place and returns False.
            If Not _data.Update(_ds) Then
                MessageBox.Show(_data.LastError, "Saving contact")
                Return False
            End If
            Groups.Save()
            RepeatMessages.Save()
            Appointments.Save()
            Interactions.Save()
            Transactions.Save()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Saving contact")
            Return False
        End Try

    End Function

    Public Function TitleString() As String
        Try
            ' Title holds a CodeGUID; an empty or unknown title makes the C_Code lookup throw, and
            ' the method then returns an empty string.
            Dim c As New C_Code(GetValue("Title").ToString)
            Return c.GetValue("Description")
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

End Class
