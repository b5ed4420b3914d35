''' <summary>
''' Wraps one row of the Items table: each instance fetches its own DataSet through _data and keeps
''' the single row in _dr. The parameterless constructor prepares a new row with a fresh GUID and
''' Billable set, and the other loads an existing row by ItemGUID. The typed properties read through
''' GetValue, which turns DBNull into a default, and write through SetValue; Save pushes the row's
''' changes back with _data.Update.
''' </summary>
Public Class C_Item
    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, MySettings.User, "Items", "ItemGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    Public Function GetValue(ByVal ColumnName As String) As Object
        Try
            ' DataType.ToString gives names such as System.Int32, and Mid from position 8 drops
            ' the seven-character "System." prefix, leaving Int32 to match a Case; System.Byte[]
            ' becomes Byte[].
            Select Case Mid(_dr.Table.Columns(ColumnName).DataType.ToString, 8)
                Case "String"
                    Return IIf(_dr.Item(ColumnName) Is System.DBNull.Value, "", _dr.Item(ColumnName))

                Case "Guid"
                    Return IIf(_dr.Item(ColumnName) Is System.DBNull.Value, System.Guid.Empty, _dr.Item(ColumnName))

                Case "Decimal", "Double", "Int16", "Int32", "Int64", "Single", "UInt16", "UInt32", "UInt64"
                    ' A DBNull number reads as 0, so a row with no UnitCost gives a Total of 0
                    ' rather than an error.
                    Return IIf(_dr.Item(ColumnName) Is System.DBNull.Value, 0, _dr.Item(ColumnName))

                Case "Boolean"
                    Return IIf(_dr.Item(ColumnName) Is System.DBNull.Value, False, _dr.Item(ColumnName))

                Case "Byte", "Byte[]"
                    Return IIf(_dr.Item(ColumnName) Is System.DBNull.Value, Nothing, _dr.Item(ColumnName))

                ' TimeSpan and DateTime values are returned as stored, DBNull included.
                Case "TimeSpan"
                    Return _dr.Item(ColumnName)

                Case "DateTime"
                    Return _dr.Item(ColumnName)

                Case Else
                    Return Nothing

            End Select

        Catch ex As Exception
            ' An unknown column name makes Columns return no column, so reading DataType throws
            ' and the caller gets Nothing.
            Return Nothing

        End Try
    End Function

    Public Sub SetValue(ByVal ColumnName As String, ByVal Value As Object)
        Try
            _dr.Item(ColumnName) = Value
        Catch ex As Exception
            ' A failure, such as a value the column's type cannot take, is shown in a message box
            ' and not rethrown, so the caller carries on and the row keeps its earlier value.
            MessageBox.Show("Unable set set value of '" & ColumnName & "' to '" & Value & "'", "Set value", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Public Sub New()
        ' WHERE 1=0 returns no rows but does return the table's schema, so NewRow has the real
        ' columns; adding the row to _dt makes Update insert it.
        _ds = _data.Fetch("Select * From Items WHERE 1=0")
        _dt = _ds.Tables(0)
        _dr = _dt.NewRow
        _dr.Item("ItemGUID") = System.Guid.NewGuid.ToString
        _dt.Rows.Add(_dr)

        '' Defaults
        Billable = True
    End Sub

    Public Sub New(ByVal ItemGUID As String)
        _ds = _data.Fetch("SELECT * FROM Items WHERE ItemGUID = " & SQLGUID(ItemGUID, False))
        _dt = _ds.Tables(0)
        ' If no row has this ItemGUID, Rows(0) throws and the constructor fails.
        _dr = _dt.Rows(0)
    End Sub

    Public Function Save() As Boolean
        Try
            ' Both a False from Update and an exception are reported in a message box, so callers
            ' only see the Boolean.
            If _data.Update(_ds) = False Then
                MessageBox.Show(_data.LastError, "Saving Item")
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Saving Item")
            Return False

        End Try
    End Function

    Public Property ItemGUID() As String
        Get
            Return GetValue("ItemGUID")
        End Get
        Set(ByVal value As String)
            SetValue("ItemGUID", value)
        End Set
    End Property

    Public Property InteractionGUID() As String
        Get
            Return GetValue("InteractionGUID")
        End Get
        Set(ByVal value As String)
            SetValue("InteractionGUID", value)
        End Set
    End Property

    Public Property InvoiceGUID() As String
        Get
            Return GetValue("InvoiceGUID")
        End Get
        Set(ByVal value As String)
            SetValue("InvoiceGUID", value)
        End Set
    End Property

    Public Property ProductGUID() As String
        Get
            Return GetValue("ProductGUID")
        End Get
        Set(ByVal value As String)
            SetValue("ProductGUID", value)
        End Set
    End Property

    Public ReadOnly Property ProdCode() As String
        Get
            Try
                ' A C_Product is loaded on each read, and any failure yields an empty string.
                Dim oProduct As New C_Product(GetValue("ProductGUID"))
                Return oProduct.GetValue("ProdCode").ToString

            Catch ex As Exception
                Return String.Empty

            End Try
        End Get
    End Property

    Public ReadOnly Property ProductName() As String
        Get
            Try
                Dim oProduct As New C_Product(GetValue("ProductGUID"))
                Return oProduct.GetValue("Description").ToString

            Catch ex As Exception
                Return String.Empty

            End Try
        End Get
    End Property

    Public Property Unitcost() As Decimal
        Get
            Return GetValue("UnitCost")
        End Get
        Set(ByVal value As Decimal)
            SetValue("UnitCost", value)
        End Set
    End Property

    Public Property Units() As Integer
        Get
            Return GetValue("Units")
        End Get
        Set(ByVal value As Integer)
            SetValue("Units", value)
        End Set
    End Property

    Public Property Billable() As Boolean
        Get
            Return GetValue("Billable")
        End Get
        Set(ByVal value As Boolean)
            SetValue("Billable", value)
        End Set
    End Property

    Public ReadOnly Property Total() As Decimal
        Get
            Try
                ' Decimal times Integer, for example 2.50 times 4 gives 10.00; an overflow is
                ' caught and gives 0.
                Return Unitcost * Units

            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property

End Class
