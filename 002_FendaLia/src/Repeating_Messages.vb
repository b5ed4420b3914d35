''' <summary>
''' Loads and saves repeating messages kept in the RepeatingMessages table. C_RepeatingMessages
''' queries for message IDs, either all due by today or all for one contact. It then builds one
''' C_RepeatingMessage per row and keys each in a VB Collection by the GUID's string form. Each
''' C_RepeatingMessage runs its own query for its row and exposes the columns as properties, so
''' edits change only that object's DataRow until its Save passes its DataSet to C_Data.Update. The
''' collection's Save saves each item in turn, and Refresh reloads by the stored contact GUID.
''' </summary>
Public Class C_RepeatingMessages
    Private _Items As New Collection
    Public ReadOnly Property Items As Collection
        Get
            Return _Items
        End Get
    End Property
    Private _ContactGUID As String

    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "RepeatingMessages", "MessageGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow
    ''' <summary>
    ''' Looks items up by the GUID's string form, the same key the constructors add with. A GUID not
    ''' in the collection makes the Collection throw.
    ''' </summary>
    Public Default ReadOnly Property Item(MessageID As Guid) As C_RepeatingMessage
        Get
            Return _Items(MessageID.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Loads every message whose NextDate is on or before today's date. Each row's ID is then
    ''' fetched again as a separate C_RepeatingMessage, one query per row.
    ''' </summary>
    Public Sub New(ByVal NextDate As DateTime)
        Dim SQL As String
        Dim Item As C_RepeatingMessage

        SQL = "SELECT * FROM RepeatingMessages WHERE NextDate <= " & M_SQLFormatting.SQLDate(Now.Date)
        _ds = _data.Fetch(SQL)
        _dt = _ds.Tables(0)
        Dim dr As DataRow
        For Each dr In _dt.Rows
            Dim MessageID As Guid = dr("MessageGUID")
            Item = New C_RepeatingMessage(MessageID)
            _Items.Add(Item, Item.MessageGUID.ToString)
        Next
    End Sub

    ' Fetch all messages for the contact
    Public Sub New(ByVal ContactGUID As String)
        ' Remembers the contact so Refresh can repeat the same query.
        Dim SQL As String
        Dim Item As C_RepeatingMessage
        Dim dr As DataRow

        _ContactGUID = ContactGUID
        SQL = "SELECT * FROM RepeatingMessages WHERE ContactGUID = " & M_SQLFormatting.SQLGUID(ContactGUID)
        _ds = _data.Fetch(SQL)
        _dt = _ds.Tables(0)
        For Each dr In _dt.Rows
            Dim MessageID As Guid = dr("MessageGUID")
            Item = New C_RepeatingMessage(MessageID)
            _Items.Add(Item, Item.MessageGUID.ToString)
        Next
    End Sub


    Public Sub Save()
        Dim Item As C_RepeatingMessage
        For Each Item In _Items
            Item.Save()
        Next
    End Sub
    Public Sub Refresh()
        Dim SQL As String
        SQL = "SELECT * FROM RepeatingMessages WHERE ContactGUID = " & M_SQLFormatting.SQLGUID(_ContactGUID)
        _ds = _data.Fetch(SQL)
        _dt = _ds.Tables(0)

        ' Cleared first so that re-adding the same GUID keys does not collide with the old
        ' entries.
        _Items.Clear()
        Dim dr As DataRow
        For Each dr In _dt.Rows
            Dim MessageID As Guid = dr("MessageGUID")
            Dim Item As New C_RepeatingMessage(MessageID)
            _Items.Add(Item, Item.MessageGUID.ToString)
        Next
    End Sub

End Class
Public Class C_RepeatingMessage
    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "RepeatingMessages", "MessageGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow
    Private _Send As Boolean

    ''' <summary>
    ''' Each property reads or writes the single DataRow directly. Getters convert the column value,
    ''' so a NULL in the database makes the getter throw.
    ''' </summary>
    Public Property MessageGUID As Guid
        Get
            Return _dr("MessageGUID")
        End Get
        Set(value As Guid)
            _dr("MessageGUID") = value
        End Set
    End Property

    Public Property ContactGUID As Guid
        Get
            Return _dr("ContactGUID")
        End Get
        Set(value As Guid)
            _dr("ContactGUID") = value
        End Set
    End Property

    Public Property Tag As Boolean
        Get
            Return _dr("Tag")
        End Get
        Set(value As Boolean)
            _dr("Tag") = value
        End Set
    End Property
    Public Property RecipientName As String
        Get
            Return _dr("Name")
        End Get
        Set(value As String)
            _dr("Name") = value
        End Set
    End Property
    Public Property Subject As String
        Get
            Return _dr("Subject")
        End Get
        Set(value As String)
            _dr("Subject") = value
        End Set
    End Property

    Public Property Period As Integer
        Get
            Return _dr("Period")
        End Get
        Set(value As Integer)
            _dr("Period") = value
        End Set
    End Property
    Public Property NextDate As Date
        Get
            Return _dr("NextDate")
        End Get
        Set(value As Date)
            ' Only the date part is stored, so a value of 14:30 on some day is saved as midnight
            ' of that day.
            _dr("NextDate") = value.Date
        End Set
    End Property
    Public Property Message As String
        Get
            Return _dr("Message")
        End Get
        Set(value As String)
            _dr("Message") = value
        End Set
    End Property
    Public Property CellPhone As String
        Get
            Return _dr("CellNo")
        End Get
        Set(value As String)
            _dr("CellNo") = value
        End Set
    End Property

    ' Blank message
    Public Sub New()
        ' The always-false WHERE fetches the table's columns with no rows. A new row can then be
        ' filled with defaults (a period of 28, today's date and empty text) and added, with
        ' MessageGUID left for the caller to set.
        _ds = _data.Fetch("Select * From RepeatingMessages WHERE 1=0")
        _dt = _ds.Tables(0)
        _dr = _dt.NewRow

        _dr("ContactGUID") = Guid.Empty
        _dr("Period") = 28
        _dr("NextDate") = Now.Date
        _dr("Subject") = String.Empty
        _dr("Message") = String.Empty
        _dr("Name") = String.Empty
        _dr("CellNo") = String.Empty
        _dt.Rows.Add(_dr)
    End Sub
    ' Load specific message
    Public Sub New(ByVal MessageID As Guid)
        ' Rows(0) throws if no row has this ID.
        _ds = _data.Fetch("Select * From RepeatingMessages WHERE MessageGUID = '" & MessageID.ToString & "'")
        _dt = _ds.Tables("RepeatingMessages")
        _dr = _dt.Rows(0)
    End Sub

    ''' <summary>
    ''' Returns True on success. Returns False after showing the error, whether C_Data.Update
    ''' reported failure or threw.
    ''' </summary>
    Public Function Save()
        Try
            If Not _data.Update(_ds) Then
                MessageBox.Show(_data.LastError, "Saving Message")
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                            "Saving message")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Marks the row deleted, then sends the DataSet to Update so the deletion reaches the
    ''' database.
    ''' </summary>
    Public Sub Delete()
        _dr.Delete()
        _data.Update(_ds)
    End Sub

End Class
