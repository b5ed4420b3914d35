' Wraps one row of the Interactions table, together with its items, documents, any invoice and any
' follow-up diary entry. Both constructors leave _dr pointing at the single row in _ds. GetValue
' and SetValue read and write that row. Save pushes the row back through C_Data and then saves
' Items and Documents. The row's InteractionGUID keys every child and is reused as the
' TransactionGUID of the invoice. That is how HasInvoice finds an existing invoice and how
' CreateInvoice links a new one.
Imports FendaLia.M_SQLFormatting

Public Class C_Interaction
    Private _data As C_Data
    Private _ds As DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    'Child classes
    Public Items As C_InteractionItems
    Public Documents As C_Documents
    Public Invoice As C_Invoice
    Public FollowUp As C_Diary 'For follow ups

    'Default generic get column function
    Public Function GetValue(ByVal ColumnName As String) As Object
        Try
            ' Mid from position 8 drops the 7-character "System." prefix of the type name, so
            ' "System.Int32" becomes "Int32" to match the cases below.
            Dim DataTypeName As String = Mid(_dr.Table.Columns(ColumnName).DataType.ToString, 8)
            Select Case DataTypeName
                Case "String"
                    Return IIf(_dr(ColumnName) Is System.DBNull.Value, String.Empty, _dr(ColumnName))
                Case "Guid"
                    Return IIf(_dr(ColumnName) Is System.DBNull.Value, System.Guid.Empty, _dr(ColumnName))
                Case "Decimal", "Double", "Int16", "Int32", "Int64", "Single", "UInt16", "UInt32", "UInt64"
                    Return IIf(_dr(ColumnName) Is System.DBNull.Value, 0, _dr(ColumnName))
                Case "Boolean"
                    Return IIf(_dr(ColumnName) Is System.DBNull.Value, False, _dr(ColumnName))
                Case "Byte", "Byte[]"
                    Return IIf(_dr(ColumnName) Is System.DBNull.Value, Nothing, _dr(ColumnName))
                Case "TimeSpan"
                    Return _dr(ColumnName)
                Case "DateTime"
                    Return (_dr(ColumnName))
                Case Else
                    Return Nothing
            End Select
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    'Default Set Column value
    Public Sub SetValue(ByVal ColumnName As String, ByVal Value As Object)
        Try
            _dr(ColumnName) = Value
        Catch ex As Exception
            ' Failures are reported only in a message box, so the caller cannot tell that the
            ' value was not stored.
            MessageBox.Show("Unable set set value of '" & ColumnName & "' to '" & Value & "'", "Set value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Public Sub New()
        'Constructor used by C_Interactions (collection)
        _data = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Interactions", "InteractionGUID")
        _ds = New DataSet
        ' The always-false WHERE clause returns the table's columns with no rows. A new row can
        ' then be built with the right schema, and it is inserted on Save.
        _ds = _data.Fetch("Select * From Interactions WHERE 1=0")
        _dt = _ds.Tables(0)
        _dr = _dt.NewRow
        ' A fresh GUID is assigned before the children are built, because Items and Documents are
        ' keyed by it.
        _dr("InteractionGUID") = Guid.NewGuid.ToString
        _dt.Rows.Add(_dr)
        'Configure child classes
        Items = New C_InteractionItems(_dr("InteractionGUID").ToString)
        Documents = New C_Documents(_dr("InteractionGUID").ToString)
        Invoice = Nothing
        FollowUp = Nothing
    End Sub

    Public Sub New(ByVal InteractionGUID As String)
        _data = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Interactions", "InteractionGUID")
        _ds = New DataSet
        ' If no row matches, Rows(0) below throws and no object is created.
        _ds = _data.Fetch("SELECT * FROM Interactions WHERE InteractionGUID = " & SQLGUID(InteractionGUID, False))
        _dt = _ds.Tables(0)
        _dr = _dt.Rows(0)
        'Instantiate child classes
        Items = New C_InteractionItems(InteractionGUID)
        Documents = New C_Documents(InteractionGUID)
        ' An invoice is loaded only when a transaction shares this interaction's GUID (see
        ' HasInvoice).
        If HasInvoice() = True Then
            Invoice = New C_Invoice(InteractionGUID)
        Else
            Invoice = Nothing
        End If

        ' A null string column comes back from GetValue as String.Empty, so a null FollowUpGUID
        ' leaves FollowUp as Nothing.
        If GetValue("FollowUpGUID") <> String.Empty Then
            FollowUp = New C_Diary(GetValue("FollowUpGUID"))
        Else
            FollowUp = Nothing
        End If

    End Sub

    Public Function Save() As Boolean
        'Apply updates to child classes
        Try
            ' The parent row is written first. If that fails, Items and Documents are not saved.
            ' Invoice and FollowUp are not saved by this method.
            If _data.Update(_ds) = False Then
                MessageBox.Show(_data.LastError, "Saving Interaction")
                Return False
            End If
            'Save child classes
            Items.Save()
            Documents.Save()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Saving Interaction")
            Return False
        End Try
    End Function
    Public ReadOnly Property InteractionGUID() As Object
        Get
            Return GetValue("InteractionGUID")
        End Get
    End Property
    Public ReadOnly Property ContactGUID() As Object
        Get
            Return GetValue("ContactGUID")
        End Get
    End Property
    Public ReadOnly Property InteractionDate() As Object
        Get
            Return GetValue("InteractionDate").ToShortDateString
        End Get
    End Property
    Public ReadOnly Property Type() As Object
        Get
            ' Type holds a code key, and the readable description is looked up through C_Code on
            ' every read.
            Dim c As New C_Code(GetValue("Type").ToString)
            Return c.GetValue("Description")
        End Get
    End Property
    Public ReadOnly Property Detail() As Object
        Get
            Return GetValue("Detail")
        End Get
    End Property
    Public Function CreateInvoice() As Boolean
        ' Stays False on the no-billable-items path and on exceptions, which return no explicit
        ' value.
        CreateInvoice = False
        Try
            Invoice = New C_Invoice
            With Invoice
                ' Setting InvoiceGUID also rebuilds the invoice's Items for that GUID, tying the
                ' transaction one-to-one to this interaction.
                .InvoiceGUID = InteractionGUID
                .ContactGUID = ContactGUID
                .TransDate = GetValue("InteractionDate").ToShortDateString
                .Type = "Invoice"
                .Total = 0
                For Each i As C_Item In Items.Items
                    If i.Billable = True Then .Total += (i.Units * i.Unitcost)
                Next

                If .Total > 0 Then
                    ' Total is treated as VAT-inclusive at 14%. For example, billable items
                    ' totalling 114.00 give VAT 14.00, Subtotal -100.00 and Total -114.00, so all
                    ' three are stored negated except VAT.
                    .VAT = CDec(Math.Round(CDbl(.Total) / 114 * 14, 2))
                    .Subtotal = -(.Total - .VAT)
                    .Total = -.Total
                    .Save()
                    Return True
                Else
                    ' The half-built invoice is discarded so that HasInvoice and Invoice stay
                    ' consistent with the database.
                    Invoice = Nothing
                    MessageBox.Show("No billable items to invoice", "Create Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End With

        Catch ex As Exception
            Invoice = Nothing
            MessageBox.Show(ex.Message, "Create Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function HasInvoice() As Boolean
        Dim DPS As New C_Dataprovider
        ' Counts transactions whose GUID equals this interaction's GUID. Any count above zero
        ' means an invoice exists.
        Return DPS.Fetch("SELECT Count(*) as cnt FROM Transactions WHERE TransactionGUID = " & SQLGUID(InteractionGUID, False)).Rows(0).Item("cnt") > 0
    End Function
    Public Function CreateFollowUp() As Boolean
        CreateFollowUp = False
        Try
            FollowUp = New C_Diary
            FollowUp.ContactGUID = ContactGUID
            Dim de As New F_DiaryEntry
            de.Diary = FollowUp
            ' Cancelling the dialog discards the new diary entry and leaves the row's FollowUpGUID
            ' unchanged.
            If de.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                FollowUp = Nothing
                Return False
            End If
            ' Only the link is set on the row. It is stored when Save is next called.
            SetValue("FollowupGUID", FollowUp.DiaryGUID)
            Return True
        Catch ex As Exception
            FollowUp = Nothing
            MessageBox.Show(ex.Message, "Create followup appointment", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


End Class
