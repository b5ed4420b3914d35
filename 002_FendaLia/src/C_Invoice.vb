''' <summary>
''' Extends C_Transaction with a set of invoice line items loaded by the transaction GUID. The
''' parameterless constructor reserves the next number from InvoiceNumbers and formats it into
''' DocNo. The GUID constructor loads an existing transaction instead. GetInvoiceValue, GetVAT and
''' GetexVatValue derive the totals from the loaded items.
''' </summary>
Public Class C_Invoice
    Inherits C_Transaction

    Public Items As C_InvoiceItems

    Public Property InvoiceGUID As String
        Get
            Return Me.TransactionGUID
        End Get
        Set(value As String)
            Me.TransactionGUID = value
            ' Changing the GUID reloads Items, so items loaded under the old GUID are dropped.
            Items = New C_InvoiceItems(TransactionGUID)
        End Set
    End Property

    Public Sub New()
        'Obtain invoice number and advance
        Dim dr As DataRow = _data.Fetch("SELECT * From InvoiceNumbers").Tables(0).Rows(0)
        Dim Invoiceno As Integer = dr("InvoiceNo") + 1
        _data.Exec("Update InvoiceNumbers SET InvoiceNo = " & Invoiceno, False)
        ' Numbering and padding come from the user settings. For example, counter 41 yields 42,
        ' formatted through InvoiceFormat.
        DocNo = M_Utility.FormatInvoiceNumber(Invoiceno, M_Settings.MySettings.InvoiceFormat, M_Settings.MySettings.InvoicePadding)
        'Instantiate items collection
        Items = New C_InvoiceItems(TransactionGUID)
    End Sub

    Public Sub New(ByVal InvoiceGUID As String)
        MyBase.new(InvoiceGUID)
        Items = New C_InvoiceItems(InvoiceGUID)
    End Sub

    Public Function GetItemsAsDataTable(ByVal InteractionDate As DateTime) As DataTable
        Dim DataTable As New DataTable("Invoice")
        With DataTable
            .Columns.Add("IDate", GetType(String))
            .Columns.Add("ProdCode", GetType(String))
            .Columns.Add("Description", GetType(String))
            .Columns.Add("Cost", GetType(Decimal))
            .Columns.Add("Qty", GetType(Integer))
            .Columns.Add("Total", GetType(Decimal))
        End With

        For Each i As C_Item In Items.Items
            ' Non-billable items are left out of the table. Every row carries the same date passed
            ' in by the caller.
            If i.Billable = True Then
                Dim dr As DataRow
                dr = DataTable.NewRow
                dr("IDate") = InteractionDate.ToShortDateString
                dr("ProdCode") = i.ProdCode
                dr("Description") = i.ProductName
                dr("Cost") = i.Unitcost
                dr("Qty") = i.Units
                dr("Total") = i.Units * i.Unitcost
                DataTable.Rows.Add(dr)
            End If
        Next

        Return DataTable
    End Function
    ''' <summary>
    ''' Sums the loaded items, which are the billable ones only; with no items it returns 0.
    ''' </summary>
    Public Function GetInvoiceValue() As Decimal
        For Each i As C_Item In Items.Items
            ' The function name is the accumulator, so it starts at 0 and stays 0 when there are
            ' no items.
            GetInvoiceValue += i.Units * i.Unitcost
        Next
    End Function
    Public Function GetVAT() As Decimal
        ' The VAT field holds the amount, so the 14% rate that CreateInvoice takes applies: a value
        ' of 114.00 gives 14.00.
        GetVAT = CDec(Math.Round(CDbl(GetInvoiceValue) / 114 * 14, 2))
    End Function
    Public Function GetexVatValue() As Decimal
        ' The value is treated as VAT-inclusive, so 114.00 gives 114.00 - 14.00 = 100.00.
        GetexVatValue = GetInvoiceValue() - GetVAT()
    End Function

End Class
