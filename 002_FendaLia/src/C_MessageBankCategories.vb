''' <summary>
''' Wraps one row of the MessageBankCategories table together with the messages that belong to it,
''' read and written through a C_Data helper bound to that table and its CategoryGUID key. The GUID
''' constructor loads an existing row and its messages ordered by SeqNo and starts in Edit mode. The
''' parameterless constructor fetches only the table's columns, creates a fresh GUID and starts in
''' Add mode. Save writes the category row first and then asks each held C_MessageBank to save
''' itself, while Delete removes the messages before the category row. The DataSet, table and row
''' fields are the state both methods depend on.
''' </summary>
Public Class C_MessageBankCategories

    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "MessageBankCategories", "CategoryGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow


    ''' <summary>
    ''' Loads an existing category and every message in it. Any failure, including a GUID with no
    ''' row, goes to the caller.
    ''' </summary>
    Sub New(ByVal CategoryGUID As String)
        Try
            Dim sSQL As String

            sSQL = "SELECT * FROM MessageBankCategories WHERE CategoryGUID = " & M_SQLFormatting.SQLGUID(CategoryGUID, False)

            _ds = _data.Fetch(sSQL)
            _dt = _ds.Tables(0)
            _dr = _dt.Rows(0)

            _CategoryGUID = _dr("CategoryGUID").ToString
            _CategoryName = _dr("CategoryName").ToString

            _Action = ActionEnum.Edit

            _Messages = New Collection

            ' Load all messages
            Dim dt As DataTable
            Dim sMBSQL As String = "SELECT MessageGUID FROM MessageBank WHERE CategoryGUID = " & _
                M_SQLFormatting.SQLGUID(CategoryGUID, False) & " ORDER BY SeqNo"
            dt = _data.Fetch(sMBSQL).Tables(0)

            Dim MB As C_MessageBank
            For Each dr2 As DataRow In dt.Rows
                MB = New C_MessageBank(dr2.Item("MessageGUID").ToString, Nothing)
                _Messages.Add(MB, dr2.Item("MessageGUID").ToString)
                MB = Nothing
            Next

        Catch ex As Exception
            ' The caller gets the error, not a half-built category.
            Throw
        End Try
    End Sub

    Sub New()
        Dim sSQL As String
        sSQL = "SELECT * FROM MessageBankCategories WHERE 1=0"

        _ds = _data.Fetch(sSQL)
        _dt = _ds.Tables(0)

        _CategoryGUID = System.Guid.NewGuid().ToString
        _CategoryName = String.Empty

        _Action = ActionEnum.Add

        _Messages = New Collection
    End Sub

#Region "Properties"
    Enum ActionEnum
        Add
        Edit
    End Enum

    Private _Action As ActionEnum
    Private _Messages As New Collection

    Property CategoryGUID As String
    Property CategoryName As String


    ReadOnly Property Messages As Collection
        Get
            Return _Messages
        End Get
    End Property

#End Region

#Region "Methods"
    Sub Save()

        ' Only an Add-mode instance creates a row; Edit-mode changes the row loaded in the
        ' constructor or made by the first Save.
        If _Action = ActionEnum.Add Then
            _dr = _dt.NewRow
            _dr.Item("CategoryGUID") = New Guid(_CategoryGUID)
            _dr.Item("CategoryName") = _CategoryName
            _dt.Rows.Add(_dr)
            ' The row now exists, so a later Save edits it.
            _Action = ActionEnum.Edit
        ElseIf _Action = ActionEnum.Edit Then
            _dr.Item("CategoryName") = _CategoryName
        End If

        _data.Update(_ds)

        Dim MB As C_MessageBank
        For Each MB In _Messages
            MB.Save()
        Next
    End Sub

    Sub Delete()
        Dim MB As C_MessageBank
        For Each MB In _Messages
            MB.Delete()
        Next

        _dr.Delete()
        _data.Update(_ds)
    End Sub

    Function NewSeqNo() As Integer
        Return Messages.Count + 1
    End Function

    Public Overrides Function ToString() As String
        Return _CategoryName
    End Function

    Function FetchAll() As DataTable
        Dim sSQL As String = "SELECT * FROM MessageBankCategories Order by CategoryName"

        Return _data.Fetch(sSQL).Tables(0)
    End Function
#End Region
End Class
