''' <summary>
''' Holds one MessageBank entry in fields and writes it back on Save. The constructor either loads
''' an existing row by MessageGUID and marks the object Edit, or prepares an empty-schema table with
''' a new GUID and marks it Add. Save then inserts a row for Add or updates SeqNo and Message for
''' Edit, and Delete removes the loaded or saved row.
''' </summary>
Public Class C_MessageBank

    Public Property CategoryGUID() As String
        Get
            Return _CategoryGUID
        End Get
        Set(ByVal Value As String)
            _CategoryGUID = Value

        End Set
    End Property

    Public Property MessageGUID() As String
        Get
            Return _MessageGUID
        End Get
        Set(ByVal Value As String)
            _MessageGUID = Value
        End Set
    End Property

    Public Property SeqNo() As Integer
        Get
            Return _SeqNo
        End Get
        Set(ByVal Value As Integer)
            _SeqNo = Value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return _Message
        End Get
        Set(ByVal Value As String)
            _Message = Value
        End Set
    End Property

    Public Enum ActionEnum
        Add
        Edit
    End Enum


    Public Sub New(ByVal MessageGUID As String, ByVal CategoryGUID As String)
        Try
            ' In VB an empty string equals Nothing, so passing "" as CategoryGUID also loads by
            ' MessageGUID; a MessageGUID that matches no row makes Rows(0) throw.
            If CategoryGUID = Nothing Then
                Dim SQL As String = "SELECT * FROM MessageBank WHERE MessageGUID = " & SQLGUID(MessageGUID, False)

                _ds = _data.Fetch(SQL)

                _dt = _ds.Tables(0)
                _dr = _dt.Rows(0)

                _CategoryGUID = _dr("CategoryGUID").ToString
                _MessageGUID = _dr("MessageGUID").ToString
                _Message = _dr("Message").ToString
                ' Val of an empty or non-numeric SeqNo gives 0.
                _SeqNo = Val(_dr("SeqNo").ToString)

                _Action = ActionEnum.Edit
            Else
                Dim SQL As String = "SELECT * FROM MessageBank WHERE 1=0"
                _ds = _data.Fetch(SQL)
                _dt = _ds.Tables(0)

                _CategoryGUID = CategoryGUID
                _MessageGUID = System.Guid.NewGuid.ToString
                _Message = String.Empty
                _SeqNo = 0

                _Action = ActionEnum.Add

            End If


        Catch ex As Exception
            ' The caller gets the error, not a half-built message.
            Throw

        End Try
    End Sub

    Public Sub Save()
        If _Action = ActionEnum.Add Then
            _dr = _dt.NewRow

            ' The string fields are parsed into Guid values, and a string not in GUID form throws
            ' FormatException here before anything is written.
            _dr("MessageGUID") = New Guid(_MessageGUID)
            _dr("CategoryGUID") = New Guid(_CategoryGUID)
            _dr("SeqNo") = _SeqNo
            _dr("Message") = _Message

            _dt.Rows.Add(_dr)
            ' The row now exists, so a later Save edits it.
            _Action = ActionEnum.Edit

        ElseIf _Action = ActionEnum.Edit Then
            ' Only SeqNo and Message are written for an existing row, so a changed CategoryGUID or
            ' MessageGUID is not stored.
            _dr("SeqNo") = _SeqNo
            _dr("Message") = _Message

        End If

        _data.Update(_ds)
    End Sub

    Public Sub Delete()
        ' _dr is set only by loading an existing message or by its first Save; a message never
        ' saved has no row to delete.
        If _dr Is Nothing Then Return
        _dr.Delete()
        _data.Update(_ds)
    End Sub

    Public Overrides Function ToString() As String
        ' List controls that display items through ToString show the message text.
        Return _Message
    End Function

    Private _CategoryGUID As String
    Private _MessageGUID As String
    Private _Message As String
    Private _SeqNo As Integer

    Private _data As New C_Data(MySettings.ConnectionString, MySettings.User, "MessageBank", "MessageGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    Private _Action As ActionEnum
End Class
