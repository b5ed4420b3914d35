''' <summary>
''' Document object
''' </summary>
''' <remarks></remarks>
Public Class C_Document


    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Documents", "DocumentGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow

#Region "Private methods"

    ''' <summary>
    ''' Return a value from a column in a datarow
    ''' </summary>
    ''' <param name="ColumnName">Name of column</param>
    ''' <returns>Value of the data column</returns>
    ''' <remarks></remarks>
    Public Function GetValue(ByVal ColumnName As String) As Object

        Try
            Dim objectDataType As String = Mid(_dr.Table.Columns(ColumnName).DataType.ToString, 8) ' Get data type without Systems e.g. String, Int32
            Select Case objectDataType
                Case "String"
                    Return IIf(_dr(ColumnName) Is DBNull.Value, String.Empty, _dr(ColumnName))
                Case "Guid"
                    Return IIf(_dr(ColumnName) Is DBNull.Value, Guid.Empty, _dr(ColumnName))
                Case "Decimal", "Double", "Int16", "Int32", "Int64", "Single", "UInt16", "UInt32", "UInt64"
                    Return IIf(_dr(ColumnName) Is DBNull.Value, 0, _dr(ColumnName))
                Case "Boolean"
                    Return IIf(_dr(ColumnName) Is DBNull.Value, False, _dr(ColumnName))
                Case "Byte", "Byte[]"
                    Return IIf(_dr(ColumnName) Is DBNull.Value, Nothing, _dr(ColumnName))
                Case "TimeSpan"
                    Return _dr(ColumnName)
                Case "DateTime"
                    Return _dr(ColumnName)
                Case Else
                    Return Nothing
            End Select
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Set the value of a Column
    ''' </summary>
    ''' <param name="ColumnName">The column to update</param>
    ''' <param name="Value">The value to set</param>
    ''' <remarks></remarks>
    Public Sub SetValue(ByVal ColumnName As String, ByVal Value As Object)
        Try
            _dr(ColumnName) = Value
        Catch ex As Exception
            MessageBox.Show("Unable set set value of '" & ColumnName & "' to '" & Value & "'", _
            "Set value", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

#Region "Creation"

    ''' <summary>
    ''' Create a Document object based on a new datarow
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        _ds = _data.Fetch("Select * From Documents WHERE 1=0")
        _dt = _ds.Tables(0)
        _dr = _dt.NewRow
        _dr("DocumentGUID") = Guid.NewGuid.ToString
        _dt.Rows.Add(_dr)

    End Sub

    ''' <summary>
    ''' Create a Document object based on a datarow
    ''' </summary>
    ''' <param name="DocumentGUID">GUID identifier of the object</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal DocumentGUID As String)

        _ds = _data.Fetch("SELECT * FROM Documents WHERE DocumentGUID = " & SQLGUID(DocumentGUID, False))
        _dt = _ds.Tables(0)
        _dr = _dt.Rows(0)

    End Sub

#End Region

#Region "Saving/Deletion"

    ''' <summary>
    ''' Update or insert the object's record into the database
    ''' </summary>
    ''' <returns>Boolean indicating a successful save</returns>
    ''' <remarks></remarks>
    Public Function Save() As Boolean

        Try
            If Not _data.Update(_ds) Then
                MessageBox.Show(_data.LastError, "Saving document")
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Saving document")
            Return False
        End Try

    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' Document GUID
    ''' </summary>
    ''' <value>Value of type String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property DocumentGUID() As String
        Get
            Return GetValue("DocumentGUID")
        End Get
        Set(ByVal Value As String)
            SetValue("DocumentGUID", Value)
        End Set
    End Property

    ''' <summary>
    ''' ContactGUID 
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property ContactGUID() As String
        Get
            Return GetValue("ContactGUID")
        End Get
        Set(ByVal Value As String)
            SetValue("ContactGUID", Value)
        End Set
    End Property

    ''' <summary>
    ''' InteractionGUID
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property InteractionGUID() As String
        Get
            Return GetValue("InteractionGUID")
        End Get
        Set(ByVal Value As String)
            SetValue("InteractionGUID", Value)
        End Set
    End Property

    ''' <summary>
    ''' Decription of the document
    ''' </summary>
    ''' <value>String value Type</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Description() As String
        Get
            Return GetValue("Description")
        End Get
        Set(ByVal Value As String)
            SetValue("Description", Value)
        End Set
    End Property

    ''' <summary>
    ''' Documents Path
    ''' </summary>
    ''' <value>String value Type</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Path() As String
        Get
            Return GetValue("Path")
        End Get
        Set(ByVal Value As String)
            SetValue("Path", Value)
        End Set
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' View the document with appropriate windows application
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub View()
        Try
            Dim MyProcess As New Process()
            Dim Info As New System.Diagnostics.ProcessStartInfo(Path)
            Info.UseShellExecute = True
            Info.WindowStyle = ProcessWindowStyle.Normal
            MyProcess.StartInfo = Info
            MyProcess.Start()
        Catch ex As Exception
            MessageBox.Show("File not found!", "View document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
