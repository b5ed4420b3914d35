Public Class C_Documents
    Private _Items As New Collection

    ''' <summary>
    ''' Get the documents of the object
    ''' </summary>
    ''' <value>Collection of documents</value>
    ''' <returns>Collection</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Items() As Collection
        Get
            Return _Items
        End Get
    End Property

#Region "Members"

    Private _InteractionGUID As String
    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Documents", "DocumentGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow

#End Region

#Region "Creation"

    Public Sub New(ByVal InteractionGUID As String)
        _InteractionGUID = InteractionGUID
        Refresh()
    End Sub

#End Region

#Region "Persistence"

    Public Sub Save()

        'First delete non existing documents
        For Each row As DataRow In _dt.Rows
            If Not _Items.Contains(CType(row("DocumentGUID"), String)) Then
                row.Delete()
            End If
        Next

        'Save the deletions
        _data.Update(_ds)

        'Save any changes to existing documents
        For Each doc As C_Document In _Items
            doc.Save()
        Next


    End Sub

#End Region

#Region "Methods"


    ''' <summary>
    ''' Refresh the object, repopulating the data
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Refresh()
        Dim strSQL As String
        strSQL = "SELECT * FROM Documents " & _
                 "WHERE InteractionGUID = " & SQLGUID(_InteractionGUID, False)

        _ds = _data.Fetch(strSQL)

        _dt = _ds.Tables(0)
        For Each row As DataRow In _dt.Rows
            Dim obj As New C_Document(row("DocumentGUID").ToString)
            _Items.Add(obj, obj.DocumentGUID)
        Next

    End Sub

#End Region

End Class
