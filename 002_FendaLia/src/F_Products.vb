''' <summary>
''' Maintains the Products table in a grid with an edit panel, and can also act as a picker.
''' LoadGrid refills the shared dataset and grid from the table and makes a chosen product current.
''' ShowRow then copies the current row into the edit fields and sets _New when no row is current.
''' Save writes through a C_Product and reloads onto the saved row, while Delete removes the row
''' from the shared dataset and pushes the change back through _data. In AddWithPick mode, Select or
''' a double-click returns the current product.
''' </summary>
Public Class F_Products
    ''' <summary>
    ''' AddWithPick shows the Select button, which returns the chosen product in Product.
    ''' </summary>
    Public Mode As M_Common.ModeEnum
    Public Product As C_Product

    Private _data As New C_Data(MySettings.ConnectionString, MySettings.User, "Products", "ProdGUID")
    Private _ds As DataSet
    ''' <summary>
    ''' True when the edit fields hold a product not yet in the table; it makes Save create instead
    ''' of update and makes Delete and Select do nothing.
    ''' </summary>
    Private _New As Boolean

    Private Sub F_Products_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdSelect.Visible = (Mode = M_Common.ModeEnum.AddWithPick)
        LoadGrid(Nothing)
    End Sub

    Private Sub LoadGrid(ByVal ProdGUID As String)
        _ds = _data.Fetch("SELECT * FROM Products ORDER BY ProdCode")
        Grid.DataSource = _ds.Tables(0)
        Grid.Columns("ProdGUID").Visible = False
        Grid.Columns("UnitCost").DefaultCellStyle.Format = "N2"
        Grid.Columns("ProdCode").HeaderText = "Code"
        Grid.Columns("UnitCost").HeaderText = "Unit cost"
        Grid.Columns("doq").HeaderText = "Per"
        For Each r As DataGridViewRow In Grid.Rows
            ' Making the saved product's row current fires SelectionChanged, so the edit fields
            ' follow the cursor to that product.
            If r.Cells("ProdGUID").Value.ToString = ProdGUID Then Grid.CurrentCell = r.Cells("ProdCode")
        Next
        ShowRow()
    End Sub

    Private Function CurrentRow() As DataRow
        Dim v As DataRowView = If(Grid.CurrentRow Is Nothing, Nothing, TryCast(Grid.CurrentRow.DataBoundItem, DataRowView))
        Return If(v Is Nothing, Nothing, v.Row)
    End Function

    Private Sub ShowRow() Handles Grid.SelectionChanged
        Dim r As DataRow = CurrentRow()
        _New = (r Is Nothing)
        txtCode.Text = If(_New, "", r("ProdCode").ToString)
        txtDescription.Text = If(_New, "", r("Description").ToString)
        ' A null cost turns into an empty string, which Val reads as 0.
        numCost.Value = If(_New, 0, Val(r("UnitCost").ToString))
        txtDoq.Text = If(_New, "", r("doq").ToString)
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Grid.ClearSelection()
        txtCode.Text = "" : txtDescription.Text = "" : numCost.Value = 0 : txtDoq.Text = ""
        _New = True
        txtCode.Select()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If txtDescription.Text = String.Empty Then Exit Sub
        ' An existing product is reloaded by the GUID of the current grid row, so the update lands
        ' on whichever row is current.
        Dim P As C_Product = If(_New, New C_Product, New C_Product(CurrentRow()("ProdGUID").ToString))
        P.SetValue("ProdCode", txtCode.Text)
        P.SetValue("Description", txtDescription.Text)
        P.SetValue("UnitCost", numCost.Value)
        P.SetValue("doq", txtDoq.Text)
        If P.Save() Then LoadGrid(P.GetValue("ProdGUID"))
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If _New Then Exit Sub
        If MessageBox.Show("Delete " & txtDescription.Text & "?", "Delete product", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim r As DataRow = CurrentRow()
            ' The grid is unbound before the row is deleted and saved; LoadGrid rebinds it to a
            ' fresh dataset afterwards.
            Grid.DataSource = Nothing
            r.Delete()
            If Not _data.Update(_ds) Then MessageBox.Show(_data.LastError, "Delete product")
            LoadGrid(Nothing)
        End If
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click, Grid.CellDoubleClick
        ' Grid double-clicks also reach this handler, so checking the button's visibility keeps an
        ' editing session from closing the form.
        If _New OrElse Not cmdSelect.Visible Then Exit Sub
        Product = New C_Product(CurrentRow()("ProdGUID").ToString)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
