''' <summary>
''' Edits one C_Item in a dialog. Load copies the item's product, cost, quantity and billable flag
''' into the controls, and picking a product replaces the product and cost. OK writes the controls
''' back into Item and closes with DialogResult.OK. Item must be set before the form loads.
''' </summary>
Public Class F_Item
    Public Item As C_Item
    Public prod As C_Product
    Friend Mode As M_Common.ModeEnum

    Private Sub F_Item_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Item.ProductGUID <> String.Empty Then
            lblProduct.Text = Item.ProductName
            ' The product is loaded by GUID so that OK can read ProdGUID even when the user never
            ' picks another product.
            prod = New C_Product(Item.ProductGUID)
        Else
            lblProduct.Text = String.Empty
            prod = Nothing
        End If
        numCost.Value = Item.Unitcost
        ' A quantity below 1 is raised to 1 in Item itself before it fills the control, so 0
        ' becomes 1.
        If Item.Units < 1 Then Item.Units = 1
        numQty.Value = Item.Units
        chkBillable.Checked = Item.Billable
    End Sub

    Private Sub cmdProdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProdAdd.Click
        Dim FP As New F_Products
        FP.Mode = M_Common.ModeEnum.AddWithPick

        If FP.ShowDialog = Windows.Forms.DialogResult.OK Then
            prod = FP.Product
            lblProduct.Text = prod.GetValue("ProdCode").ToString & " - " & prod.GetValue("Description").ToString
            numCost.Value = prod.GetValue("UnitCost")
            lblDoq.Text = "/ " & prod.GetValue("doq")
        End If
        FP.Dispose()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With no product chosen, OK does nothing and the dialog stays open.
        If prod Is Nothing Then Exit Sub

        Item.ProductGUID = prod.GetValue("ProdGUID").ToString
        Item.Unitcost = numCost.Value
        Item.Units = numQty.Value
        Item.Billable = chkBillable.Checked

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub numCost_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numQty.ValueChanged, numCost.ValueChanged
        ' Runs when either value changes: a cost of 2.50 and a quantity of 4 show 10.00 in
        ' currency format.
        lblTotal.Text = String.Format("{0:C2}", numCost.Value * numQty.Value)
    End Sub
End Class
