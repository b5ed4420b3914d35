' Wraps one Transactions row keyed by TransactionGUID, which C_Data loads or creates and Save
' writes back. Typed properties map to columns through GetValue and SetValue. On read, DBNull
' becomes a default for the column's type; a failed write shows a message box. GetNextDocNo hands
' out receipt numbers from the InvoiceNumbers counter.
Imports System.Data
Imports System.Data.SqlClient

Public Class C_Transaction
    ''' <summary>
    ''' Protected so derived classes can reach the same DataSet and row.
    ''' </summary>
    Protected _data As C_Data
    Protected _ds As DataSet
    Protected _dt As DataTable
    Protected _dr As DataRow

    Function GetValue(ByVal ColumnName As String) As Object

        Try
            ' Mid from position 8 drops the "System." prefix of the type name, e.g. System.Int32
            ' becomes Int32 and System.Byte[] becomes Byte[]; DBNull then maps to an empty string,
            ' Guid.Empty, 0, False or Nothing by type.
            Select Case Mid(_dr.Table.Columns(ColumnName).DataType.ToString, 8)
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
                ' DateTime and TimeSpan values are returned unmapped, so a DBNull reaches the
                ' caller; TransDate handles that with its own Try.
                Case "TimeSpan"
                    Return _dr(ColumnName)
                Case "DateTime"
                    Return _dr(ColumnName)
                Case Else
                    ' Types not listed, and a missing column or row, return Nothing.
                    Return Nothing
            End Select
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A value the column cannot take, such as text in a Decimal column, shows a warning instead of
    ''' throwing.
    ''' </summary>
    Sub SetValue(ByVal ColumnName As String, ByVal Value As Object)
        Try
            _dr(ColumnName) = Value
        Catch ex As Exception
            MessageBox.Show("Unable set set value of '" & ColumnName & "' to '" & Value & "'", "Set value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' The new row gets a fresh GUID as its key at once, so TransactionGUID is set before the first
    ''' Save.
    ''' </summary>
    Public Sub New()
        _data = New C_Data(MySettings.ConnectionString, MySettings.User, "Transactions", "TransactionGUID")
        _ds = New DataSet
        _ds = _data.Fetch("Select * From Transactions WHERE 1=0")
        _dt = _ds.Tables(0)
        _dr = _dt.NewRow
        _dr("TransactionGUID") = (Guid.NewGuid.ToString)
        _dt.Rows.Add(_dr)
    End Sub

    ''' <summary>
    ''' Errors, including finding no matching row, are swallowed; _dr then stays Nothing and every
    ''' getter falls back to GetValue's Nothing.
    ''' </summary>
    Public Sub New(ByVal TransactionGUID As String)
        _data = New C_Data(MySettings.ConnectionString, MySettings.User, "Transactions", "TransactionGUID")
        _ds = New DataSet
        Try
            _ds = _data.Fetch("SELECT * FROM Transactions WHERE TransactionGUID = " & SQLGUID(TransactionGUID, False))
            _dt = _ds.Tables(0)
            _dr = _dt.Rows(0)
        Catch ex As Exception
        End Try
    End Sub

    Public Function Save() As Boolean
        Try
            If Not _data.Update(_ds) Then
                MessageBox.Show(_data.LastError, "Saving Transaction")
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Saving Transaction")
            Return False
        End Try
    End Function

    Public Property TransactionGUID() As String
        Get
            Return GetValue("TransactionGUID")
        End Get
        Set(ByVal Value As String)
            SetValue("TransactionGUID", Value)
        End Set
    End Property
    Public Property ContactGUID() As String
        Get
            Return GetValue("ContactGUID")
        End Get
        Set(ByVal Value As String)
            SetValue("ContactGUID", Value)
        End Set
    End Property
    Public Property TransDate() As Date
        Get
            Try
                ' Converting a DBNull to Date throws, so an empty date reads as Today.
                Return GetValue("Date")
            Catch ex As Exception
                Return Today
            End Try
        End Get
        Set(ByVal Value As Date)
            SetValue("Date", Value)
        End Set
    End Property
    Public Property DocNo() As String
        Get
            Return GetValue("DocNo")
        End Get
        Set(ByVal Value As String)
            SetValue("DocNo", Value)
        End Set
    End Property
    Public Property Type() As String
        Get
            Try
                ' An empty or null type, which GetValue maps to an empty string, reads as
                ' "Payment".
                If GetValue("Type") = String.Empty Then
                    Return "Payment"
                Else
                    Return GetValue("Type")
                End If
            Catch ex As Exception
                Return "Payment"
            End Try
        End Get
        Set(ByVal Value As String)
            SetValue("Type", Value)
        End Set
    End Property
    Public Property Subtotal() As Decimal
        Get
            Return GetValue("Subtotal")
        End Get
        Set(ByVal Value As Decimal)
            SetValue("Subtotal", Value)
        End Set
    End Property

    Public Property VAT() As Decimal
        Get
            Return GetValue("VAT")
        End Get
        Set(ByVal Value As Decimal)
            SetValue("VAT", Value)
        End Set
    End Property
    Public Property Total() As Decimal
        Get
            Return GetValue("Total")
        End Get
        Set(ByVal Value As Decimal)
            SetValue("Total", Value)
        End Set
    End Property

    ''' <summary>
    ''' Reads ReceiptNo from the first InvoiceNumbers row, stores that number plus one and returns
    ''' it formatted with the configured format and padding; e.g. 41 in the table gives 42.
    ''' </summary>
    Public Function GetNextDocNo() As String
        Dim ds As DataSet = _data.Fetch("SELECT * From InvoiceNumbers")
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        Dim i As Integer = dr("ReceiptNo") + 1
        _data.Exec("Update InvoiceNumbers SET ReceiptNo = " & i, False)
        Return FormatInvoiceNumber(i, MySettings.InvoiceFormat, MySettings.InvoicePadding)
    End Function
End Class
