''' <summary>
''' The invoice of an interaction: the contact, the interaction's billable items and the
''' invoice's subtotal, VAT and total (stored negative, shown as amounts due).
''' </summary>
Public Class R_Invoice
    Private _Contact As C_Contact
    Private _Interaction As C_Interaction

    Public Sub New(ByVal Contact As C_Contact, ByVal Interaction As C_Interaction)
        _Contact = Contact
        _Interaction = Interaction
    End Sub

    Public Sub Preview()
        Dim Inv As C_Invoice = _Interaction.Invoice
        If Inv Is Nothing Then Inv = New C_Invoice(_Interaction.InteractionGUID.ToString)
        Dim Doc As New R_Document("Tax invoice", 0.14, 0.14, 0.38, -0.13, -0.08, -0.13)
        Doc.Add(True, (_Contact.TitleString & " " & _Contact.GetValue("FirstName") & " " & _Contact.GetValue("Surname")).Trim)
        For Each a As String In New String() {"Company", "PAdr1", "PAdr2", "PAdr3", "PAdr4"}
            If _Contact.GetValue(a) <> "" Then Doc.Add(False, _Contact.GetValue(a))
        Next
        Doc.Add(False, "")
        Doc.Add(True, "Invoice " & Inv.DocNo & "    " & Inv.TransDate.ToShortDateString)
        Doc.Add(False, "")
        Doc.Add(True, "Date", "Code", "Description", "Unit cost", "Qty", "Total")
        ' The interaction's own items, as CreateInvoice totals them, saved or not.
        For Each i As C_Item In _Interaction.Items.Items
            If i.Billable Then Doc.Add(False, Inv.TransDate.ToShortDateString, i.ProdCode, i.ProductName, i.Unitcost.ToString("N2"), i.Units.ToString, (i.Units * i.Unitcost).ToString("N2"))
        Next
        Doc.Add(False, "")
        Doc.Add(False, "", "", "", "Subtotal", "", Math.Abs(Inv.Subtotal).ToString("N2"))
        Doc.Add(False, "", "", "", "VAT", "", Math.Abs(Inv.VAT).ToString("N2"))
        Doc.Add(True, "", "", "", "Total", "", Math.Abs(Inv.Total).ToString("N2"))
        Doc.Preview()
    End Sub

End Class
