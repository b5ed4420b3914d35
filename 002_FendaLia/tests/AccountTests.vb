''' <summary>
''' Interactions, items, products, transactions, invoices, statements and the account summary,
''' each from its own button.
''' </summary>
<Collection("FendaLia")>
Public Class AccountTests
    ''' <summary>
    ''' The fixture shared by the tests of the FendaLia collection; the tests reach the database
    ''' through the program's own classes and DiaryTests.Sql.
    ''' </summary>
    Private ReadOnly Db As FendaLiaDb

    Public Sub New(ByVal Db As FendaLiaDb)
        Me.Db = Db
        ' The admin login runs before each test, so CurrentUser is set for permission checks and
        ' for the AgentGUID that NewInteraction uses.
        CurrentUser = New C_User
        CurrentUser.Login("admin", "master")
    End Sub

    Private Shared Function NewContact(ByVal Surname As String) As String
        Dim c As New C_Contact
        ' The first name and PAdr1 are the values the report tests expect in name and address
        ' lines, e.g. "Ann StmtOwe" and "1 Main Road".
        c.SetValue("Surname", Surname)
        c.SetValue("FirstName", "Ann")
        c.SetValue("PAdr1", "1 Main Road")
        Assert.True(c.Save())
        Return c.GetValue("ContactGUID")
    End Function

    ''' <summary>Shows the button's tab pages and clicks it; registration leaves it disabled.</summary>
    Private Shared Sub Press(ByVal b As Control)
        Dim p As Control = b.Parent
        Do While p IsNot Nothing
            ' Each enclosing tab page is selected, so the button is visible when it is clicked.
            If TypeOf p Is TabPage Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
            p = p.Parent
        Loop
        b.Enabled = True
        CType(b, IButtonControl).PerformClick()
    End Sub

    Private Shared Sub Book(ByVal Contact As String, ByVal Day As Date, ByVal Total As Decimal)
        Dim t As New C_Transaction
        t.ContactGUID = Contact
        t.TransDate = Day
        ' The sign chooses the type: a negative total is an invoice (owed) and a positive total is
        ' a payment.
        t.Type = If(Total < 0, "Invoice", "Payment")
        ' The document number comes from the day of the month, e.g. 5 March gives "D5", which the
        ' statement test checks.
        t.DocNo = "D" & Day.Day
        t.Total = Total
        Assert.True(t.Save())
    End Sub

    ''' <summary>
    ''' F_Main as the program starts it, logged in as admin; the other start-up forms are closed, and
    ''' OnForm gets every other modal form.
    ''' </summary>
    Private Shared Function Main(ByVal d As Dialogs, ByVal OnForm As Action(Of Form)) As F_Main
        ' Dialogs passes each modal form to OnForm; the login form is filled in and accepted, so
        ' F_Main starts as admin.
        d.OnForm = Sub(x)
                       If TypeOf x Is F_Login Then
                           CType(x, F_Login).txtLoginName.Text = "admin"
                           CType(x, F_Login).txtPassword.Text = "master"
                           CType(x, F_Login).OK_Button.PerformClick()
                       ElseIf TypeOf x Is F_Register OrElse TypeOf x Is F_Reminders OrElse TypeOf x Is F_Repeats Then
                           ' Start-up forms that the tests do not use are closed at once.
                           x.Close()
                       Else
                           OnForm(x)
                       End If
                   End Sub
        Dim m As New F_Main
        m.Show()
        ' Lets the start-up forms and the main form's loading run before the test uses the form.
        Application.DoEvents()
        Return m
    End Function

    ''' <summary>
    ''' A report's preview: its pages, printed again through a preview controller, then its lines
    ''' (cells joined by |, a page break as --). Closes the preview.
    ''' </summary>
    Private Shared Function Report(ByVal f As Form) As String
        Dim doc As Drawing.Printing.PrintDocument = CType(f, PrintPreviewDialog).Document
        Dim pc As New Drawing.Printing.PreviewPrintController
        ' Printing again through a PreviewPrintController renders the pages in memory, so they can
        ' be counted without a printer.
        doc.PrintController = pc
        doc.Print()
        f.Close()
        ' _Lines is read from R_Document by reflection; a document without that field yields only
        ' the page count.
        Dim l = doc.GetType().GetField("_Lines", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' Example output: "1 pages", then "--" for the break before a contact, then cells joined
        ' by |, such as "|||Opening balance|||-114.00".
        Return pc.GetPreviewPageInfo().Length & " pages" & If(l Is Nothing, "", vbLf & String.Join(vbLf, CType(l.GetValue(doc), List(Of String())).Select(Function(c) If(c Is Nothing, "--", String.Join("|", c)))))
    End Function

    ''' <summary>A saved interaction of a new contact (agent admin, type Consultation).</summary>
    Private Shared Function NewInteraction(ByVal Surname As String, Optional ByVal At As Date = #6/3/2024#) As C_Interaction
        Dim i As New C_Interaction
        i.SetValue("ContactGUID", NewContact(Surname))
        ' The default date is 3 June 2024 (VB date literals are month/day/year), which the invoice
        ' test and the list test expect.
        i.SetValue("InteractionDate", At)
        i.SetValue("AgentGUID", CurrentUser.UserGUID)
        i.SetValue("Type", New Guid("5678f46f-b5a4-4bdd-a7db-0ab79a82962f"))
        i.SetValue("Detail", "Checkup")
        Assert.True(i.Save())
        Return i
    End Function

    Private Shared Function Opened(ByVal ContactGUID As String) As F_Contact
        ' Assigning to the function's name sets its return value; the form is shown so that its
        ' Load fills it for the contact.
        Opened = New F_Contact
        Opened.ContactGUID = ContactGUID
        Opened.Show()
    End Function

    ''' <summary>In F_Products: a new product, saved and chosen.</summary>
    Private Shared Sub NewProduct(ByVal x As F_Products, ByVal Code As String)
        x.cmdNew.PerformClick()
        x.txtCode.Text = Code
        x.txtDescription.Text = "Session"
        ' A unit cost of 38 gives items of 2 × 38 and, in the invoice test, 3 × 38 = 114.
        x.numCost.Value = 38
        x.txtDoq.Text = "hour"
        x.cmdSave.PerformClick()
        x.cmdSelect.PerformClick()
    End Sub

    <Fact>
    Public Sub InteractionsAddEditDeleteInTheContactForm()
        Dim guid As String = NewContact("Interactor")
        Dim where As String = " FROM Interactions WHERE ContactGUID = @p0"
        Using d As New Dialogs, f As F_Contact = Opened(guid)
            d.OnForm = Sub(x)
                           Dim fi As F_Interaction = CType(x, F_Interaction)
                           fi.cboType.SelectedIndex = 0
                           ' Add opens F_Interaction with an empty detail, so the result is "+";
                           ' Edit opens it with "+" and makes "++".
                           fi.txtDetail.Text &= "+"
                           fi.OK_Button.PerformClick()
                       End Sub
            Press(f.cmdInteractionAdd)
            ' A new interaction takes the current user as agent and today as its date.
            Assert.Equal("+|" & CurrentUser.UserGUID.ToString & "|5678f46f-b5a4-4bdd-a7db-0ab79a82962f|" & Today.ToString, String.Join("|", DiaryTests.Sql("SELECT Detail, AgentGUID, Type, InteractionDate" & where, guid).Rows(0).ItemArray))
            Press(f.cmdInteractionEdit)
            Assert.Equal("++", DiaryTests.Sql("SELECT Detail" & where, guid).Rows(0)(0))
            Press(f.cmdInteractionDelete)
            ' Dialogs records each message box as "title: text"; Single requires exactly one
            ' confirmation to have been shown.
            Assert.Equal("Delete Interaction: Ok to delete ++", d.Shown.Single)
            Assert.Equal(0, CInt(DiaryTests.Sql("SELECT COUNT(*)" & where, guid).Rows(0)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub DebtorsAreTheContactsThatOweMoney()
        Dim debtor As String = NewContact("Debtor"), creditor As String = NewContact("Creditor"), square As String = NewContact("Square")
        ' Debtor ends at -114 + 14 = -100, Creditor at 50 and Square at -20 + 20 = 0, so only
        ' Debtor owes.
        Book(debtor, #3/1/2024#, -114) : Book(debtor, #3/5/2024#, 14)
        Book(creditor, #3/1/2024#, 50)
        Book(square, #3/1/2024#, -20) : Book(square, #3/2/2024#, 20)
        Using d As New Dialogs, m As F_Main = Main(d, Nothing)
            Assert.False(m.rbDebtors.Enabled)
            Press(m.rbDebtors)
            Dim rows As DataRow() = CType(m.Grid.DataSource, DataSet).Tables(0).Select("Surname IN ('Debtor', 'Creditor', 'Square')")
            ' The owed -100 is listed as 100.00, and LastDate is the latest transaction, 5 March,
            ' shown day first.
            Assert.Equal("Debtor|05/03/2024|100.00", String.Join("|", rows.Single()("Surname"), rows.Single()("LastDate"), rows.Single()("Balance")))
            Assert.Equal("Debtors", m.Grid.Caption)
            m.Close()
        End Using
    End Sub

    <Fact>
    Public Sub StatementsOfTheTaggedContacts()
        Dim owe As String = NewContact("StmtOwe"), credit As String = NewContact("StmtCredit")
        ' The 20 March invoice carries a time of day; the 2 April invoice lies after the period
        ' and is not listed, and the 10 February one enters only the opening balance.
        Book(owe, #2/10/2024#, -114) : Book(owe, #3/5/2024#, 14) : Book(owe, #3/20/2024 2:30:00 PM#, -50) : Book(owe, #4/2/2024#, -7)
        Book(credit, #3/1/2024#, 30)
        Dim shown As String = Nothing
        Dim handle = Sub(x As Form)
                         If TypeOf x Is PrintPreviewDialog Then
                             shown = Report(x)
                             Return
                         End If
                         CType(x, F_Statements).dtFrom.Value = #3/1/2024#
                         ' A cleared date is asked for again.
                         CType(x, F_Statements).dtTo.Text = ""
                         Try
                             CType(x, F_Statements).cmdOK.PerformClick()
                         Catch ex As InvalidCastException
                             x.Close()
                         End Try
                         ' With both dates set, OK builds the statements for March 2024, and their
                         ' preview comes back through this handler.
                         CType(x, F_Statements).dtTo.Value = #3/31/2024#
                         CType(x, F_Statements).cmdOK.PerformClick()
                     End Sub
        Using d As New Dialogs, m As F_Main = Main(d, handle)
            For Each r As DataRow In CType(m.Grid.DataSource, DataSet).Tables(0).Rows
                ' Only the Stmt contacts are ticked in Pick; the statements are made for the
                ' ticked rows.
                r("Pick") = r("Surname").ToString.StartsWith("Stmt")
            Next
            Press(m.rbAccountsPrint)
            m.Close()
            ' Exactly one message was shown: the request for both dates.
            Assert.Equal("Statements: Please enter both dates", d.Shown.Single)
        End Using
        ' An opening of -114 as at 29 February, then 14 credited and 50 debited, gives -150, which
        ' equals the closing balance as at 31 March; StmtCredit, closing at 30, is not printed
        ' under the form's default balance type.
        Assert.Equal("1 pages" & vbLf & "--" & vbLf & "Ann StmtOwe" & vbLf & "1 Main Road" & vbLf & vbLf & "Period 3/1/2024 to 3/31/2024" & vbLf &
                     "Date|Document|Type|Detail|Debit|Credit|Balance" & vbLf & "|||Opening balance|||-114.00" & vbLf &
                     "3/5/2024|D5|Payment|||14.00|-100.00" & vbLf & "3/20/2024|D20|Invoice||50.00||-150.00" & vbLf &
                     "|||Closing balance|||-150.00", shown)
    End Sub

    <Fact>
    Public Sub BillableItemsOfAnInteractionAddTwoEditAndDeleteTheLast()
        ' qty steers the handler below: 2 on the first edit, 5 on the second and 0 on the third.
        Dim code As String = "I" & Guid.NewGuid.ToString("N").Substring(0, 8), qty As Integer = 2, i As C_Interaction = NewInteraction("Itemised")
        ' Keeps any exception that the buttons throw inside the dialog, so the test can assert on
        ' it after the dialog closes.
        Dim failed As Exception = Nothing
        Dim where As String = " FROM Items WHERE InteractionGUID = @p0"
        Using d As New Dialogs, f As F_Contact = Opened(i.ContactGUID)
            d.OnForm = Sub(x)
                           If TypeOf x Is F_Products Then
                               NewProduct(CType(x, F_Products), code)
                           ElseIf TypeOf x Is F_Item Then
                               ' On the first pass each new item first makes a new product through
                               ' F_Products, so the two items get two products with the same code.
                               If qty = 2 Then CType(x, F_Item).cmdProdAdd.PerformClick()
                               CType(x, F_Item).numQty.Value = qty
                               CType(x, F_Item).OK_Button.PerformClick()
                           Else
                               With CType(x, F_Interaction)
                                   ' Selects the last item row, which is the row that Edit and
                                   ' Delete act on.
                                   .tgProds.Row = .tgProds.RowCount - 1
                                   Try
                                       ' On the first pass the item Edit and Delete and the
                                       ' document Edit and Delete run with nothing to act on and
                                       ' must not throw; the two Adds then make two items of 2
                                       ' units each. Later passes edit the last item (to 5 units)
                                       ' or delete it.
                                       If qty = 0 Then .cmdProdDelete.PerformClick() Else If qty = 2 Then .cmdProdEdit.PerformClick() : .cmdProdDelete.PerformClick() : .cmdDocEdit.PerformClick() : .cmdDocDelete.PerformClick() : .cmdProdAdd.PerformClick() : .cmdProdAdd.PerformClick() Else .cmdProdEdit.PerformClick()
                                   Catch ex As Exception
                                       failed = ex
                                   End Try
                                   .OK_Button.PerformClick()
                               End With
                           End If
                       End Sub
            Press(f.cmdInteractionEdit)
            ' Two items of 2 + 2 = 4 units, at 38 each, both billable.
            Assert.Equal("2|4|38.0000|True", String.Join("|", DiaryTests.Sql("SELECT COUNT(*), SUM(Units), MIN(UnitCost), MIN(Billable)" & where, i.InteractionGUID).Rows(0).ItemArray))
            ' The query counts products, so 2 means that each item refers to its own product.
            Assert.Equal(2, CInt(DiaryTests.Sql("SELECT COUNT(*) FROM Products WHERE ProdCode = @p1 AND ProdGUID IN (SELECT ProductGUID" & where & ")", i.InteractionGUID, code).Rows(0)(0)))
            qty = 5
            Press(f.cmdInteractionEdit)
            ' The last item becomes 5 units: 2 + 5 = 7.
            Assert.Equal("2|7", String.Join("|", DiaryTests.Sql("SELECT COUNT(*), SUM(Units)" & where, i.InteractionGUID).Rows(0).ItemArray))
            qty = 0
            Press(f.cmdInteractionEdit)
            ' Deleting asks once and names the product.
            Assert.Equal("Delete item: Ok to delete Session", d.Shown.Single)
            Assert.Null(failed)
            ' One item of 2 units is left.
            Assert.Equal("1|2", String.Join("|", DiaryTests.Sql("SELECT COUNT(*), SUM(Units)" & where, i.InteractionGUID).Rows(0).ItemArray))
        End Using
    End Sub

    <Fact>
    Public Sub InvoiceFromAnInteractionAndItsPreview()
        Dim code As String = "V" & Guid.NewGuid.ToString("N").Substring(0, 8), shown As String = Nothing, i As C_Interaction = NewInteraction("Invoiced")
        Using d As New Dialogs, f As F_Contact = Opened(i.ContactGUID)
            d.OnForm = Sub(x)
                           If TypeOf x Is F_Products Then
                               NewProduct(CType(x, F_Products), code)
                           ElseIf TypeOf x Is F_Item Then
                               CType(x, F_Item).cmdProdAdd.PerformClick()
                               ' Quantity 3 at 38 makes a billable line of 114.
                               CType(x, F_Item).numQty.Value = 3
                               CType(x, F_Item).OK_Button.PerformClick()
                           ElseIf TypeOf x Is PrintPreviewDialog Then
                               shown = Report(x)
                           Else
                               With CType(x, F_Interaction)
                                   .cmdProdAdd.PerformClick()
                                   .cmdInvoice.PerformClick()
                                   ' Appends False: the Add button is disabled once the
                                   ' interaction has its invoice, and the preview text is already
                                   ' in shown by this point.
                                   shown &= .cmdProdAdd.Enabled
                                   .OK_Button.PerformClick()
                               End With
                           End If
                       End Sub
            Press(f.cmdInteractionEdit)
            Assert.Equal("Create invoice: Are you sure?", d.Shown.Single)
        End Using
        Dim t As New C_Transaction(i.InteractionGUID)
        ' The invoice takes the interaction's GUID, contact and date; its total of 114 includes
        ' VAT and splits into 100 and 14, all stored as negative values.
        Assert.Equal(String.Join("|", i.ContactGUID, "Invoice", #6/3/2024#, "-100.0000|14.0000|-114.0000"), String.Join("|", t.ContactGUID, t.Type, t.TransDate, t.Subtotal, t.VAT, t.Total))
        ' The report shows the amounts without sign, and the item line uses the invoice date.
        Assert.Equal("1 pages" & vbLf & "Ann Invoiced" & vbLf & "1 Main Road" & vbLf & vbLf & "Invoice " & t.DocNo & "    6/3/2024" & vbLf & vbLf &
                     "Date|Code|Description|Unit cost|Qty|Total" & vbLf & "6/3/2024|" & code & "|Session|38.00|3|114.00" & vbLf & vbLf &
                     "|||Subtotal||100.00" & vbLf & "|||VAT||14.00" & vbLf & "|||Total||114.00False", shown)
    End Sub

    <Fact>
    Public Sub DocumentsOfAnInteractionAddEditDelete()
        ' A real temporary file is used, so the test can check at the end that the stored file was
        ' deleted.
        Dim n As Integer = 0, file As String = Path.GetTempFileName(), i As C_Interaction = NewInteraction("Documented")
        Dim where As String = " FROM Documents WHERE InteractionGUID = @p0"
        Using d As New Dialogs, f As F_Contact = Opened(i.ContactGUID)
            d.OnForm = Sub(x)
                           If TypeOf x Is F_Document Then
                               CType(x, F_Document).txtDescription.Text = "Scan " & n
                               CType(x, F_Document).lblPath.Text = file
                               CType(x, F_Document).OK_Button.PerformClick()
                           Else
                               With CType(x, F_Interaction)
                                   ' n chooses the action: 0 adds, 1 edits and 2 deletes the
                                   ' document.
                                   If n = 0 Then .cmdDocAdd.PerformClick() Else If n = 1 Then .cmdDocEdit.PerformClick() Else .cmdDocDelete.PerformClick()
                                   .OK_Button.PerformClick()
                               End With
                           End If
                       End Sub
            Press(f.cmdInteractionEdit)
            ' The document row takes the interaction's contact and the chosen path.
            Assert.Equal("Scan 0|" & file & "|" & i.ContactGUID, String.Join("|", DiaryTests.Sql("SELECT Description, Path, ContactGUID" & where, i.InteractionGUID).Rows(0).ItemArray))
            n = 1
            Press(f.cmdInteractionEdit)
            Assert.Equal("Scan 1", DiaryTests.Sql("SELECT Description" & where, i.InteractionGUID).Rows(0)(0))
            n = 2
            Press(f.cmdInteractionEdit)
            ' Deleting asks first about the record and then about the stored file; both are
            ' accepted, as the checks below show.
            Assert.Equal({"Delete document: Ok to delete Scan 1", "Delete document: Delete original document"}, d.Shown)
        End Using
        Assert.Equal(0, CInt(DiaryTests.Sql("SELECT COUNT(*)" & where, i.InteractionGUID).Rows(0)(0)))
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub FollowUpAppointmentOfAnInteraction()
        Dim shown As String = Nothing, i As C_Interaction = NewInteraction("Followed")
        Using d As New Dialogs, f As F_Contact = Opened(i.ContactGUID)
            d.OnForm = Sub(x)
                           If TypeOf x Is F_DiaryEntry Then
                               CType(x, F_DiaryEntry).txtApptDate.Value = #7/1/2024 9:30:00 AM#
                               CType(x, F_DiaryEntry).txtSubject.Text = "Review"
                               CType(x, F_DiaryEntry).OK_Button.PerformClick()
                           Else
                               ' The appointment button opens F_DiaryEntry, which the branch above
                               ' handles, before the text fields are read.
                               CType(x, F_Interaction).cmdAppointment.PerformClick()
                               shown = CType(x, F_Interaction).txtContact.Text & "|" & CType(x, F_Interaction).txtActionDate.Text
                               CType(x, F_Interaction).OK_Button.PerformClick()
                           End If
                       End Sub
            Press(f.cmdInteractionEdit)
        End Using
        Dim diary As String = DiaryTests.Sql("SELECT FollowUpGUID FROM Interactions WHERE InteractionGUID = @p0", i.InteractionGUID).Rows(0)(0).ToString
        ' The interaction shows the contact as "Surname, FirstName" and takes the appointment date
        ' as its action date.
        Assert.Equal("Followed, Ann|7/1/2024", shown)
        ' The diary entry, found through the interaction's FollowUpGUID, keeps the subject, the
        ' contact and the full date and time.
        Assert.Equal("Review|Followed, Ann|" & i.ContactGUID & "|" & #7/1/2024 9:30:00 AM#, String.Join("|", DiaryTests.Sql("SELECT Subject, ApptWith, ContactGUID, ApptDate FROM Diary WHERE DiaryGUID = @p0", diary).Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub AccountTransactionsAddDeleteAndTheBalance()
        ' The receipt counter before the payment; a payment entered without a document number
        ' takes the next number.
        Dim guid As String = NewContact("Paying"), receipt As Integer = CInt(DiaryTests.Sql("SELECT ReceiptNo FROM InvoiceNumbers").Rows(0)(0))
        ' An invoice of 60 dated three days ago.
        Book(guid, Today.AddDays(-3), -60)
        Using d As New Dialogs, f As F_Contact = Opened(guid)
            d.OnForm = Sub(x)
                           CType(x, F_Transaction).cboType.Text = "Payment"
                           CType(x, F_Transaction).numAmount.Value = 25
                           CType(x, F_Transaction).OK_Button.PerformClick()
                       End Sub
            Press(f.cmdInvoiceAdd)
            ' Column 6's footer shows the balance, -60 + 25 = -35, in currency format.
            Assert.Equal(Format(-35D, "Currency"), f.tgAccount.Columns(6).FooterText)
            Dim docs As String = FormatInvoiceNumber(receipt + 1, MySettings.InvoiceFormat, MySettings.InvoicePadding)
            Assert.Equal("Payment|25.0000|" & docs, String.Join("|", DiaryTests.Sql("SELECT Type, Total, DocNo FROM Transactions WHERE Type = @p1 AND ContactGUID = @p0", guid, "Payment").Rows(0).ItemArray))
            ' Row 1 holds the payment here, and Delete acts on the selected row.
            f.tgAccount.Row = 1
            Press(f.cmdInvoiceDelete)
            Assert.Equal("Delete transaction: Ok to delete " & docs, d.Shown.Single)
            ' Without the payment the balance is back to -60.
            Assert.Equal(Format(-60D, "Currency"), f.tgAccount.Columns(6).FooterText)
        End Using
        Assert.Equal(1, CInt(DiaryTests.Sql("SELECT COUNT(*) FROM Transactions WHERE ContactGUID = @p0", guid).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub InteractionsTabListEditPrintDelete()
        Dim i As C_Interaction = NewInteraction("Tabbed"), shown As String = Nothing
        ' Made in January so that the list's order can be checked against the June interaction.
        Dim january As C_Interaction = NewInteraction("Tabbed in January", #1/10/2024#)
        Dim t As New C_Transaction
        ' A transaction that shares the interaction's GUID, as an invoice does, so the test can
        ' check that deleting the interaction removes it.
        t.TransactionGUID = i.InteractionGUID
        t.ContactGUID = i.ContactGUID
        t.Total = -10
        Assert.True(t.Save())
        Dim handle = Sub(x As Form)
                         If TypeOf x Is PrintPreviewDialog Then
                             shown = Report(x)
                             Return
                         End If
                         CType(x, F_Interaction).txtDetail.Text = "Edited"
                         CType(x, F_Interaction).OK_Button.PerformClick()
                     End Sub
        Using d As New Dialogs, m As F_Main = Main(d, handle)
            m.rtInteractions.Selected = True
            ' Finds the grid row of the June interaction by its GUID in column 0.
            Dim find = Function() Enumerable.Range(0, m.Grid.RowCount).First(Function(r) m.Grid(r, 0).ToString = i.InteractionGUID)
            ' The list runs by date, not by the text of the day's number.
            Assert.True(Enumerable.Range(0, m.Grid.RowCount).First(Function(r) m.Grid(r, 0).ToString = january.InteractionGUID) < find())
            m.Grid.Row = find()
            ' Columns 1 to 6 hold the contact, the date shown day first, the agent, an empty
            ' column, the type and the detail.
            Assert.Equal("Tabbed, Ann|03/06/2024|admin||Consultation|Checkup", String.Join("|", Enumerable.Range(1, 6).Select(Function(c) m.Grid(m.Grid.Row, c))))
            Press(m.rbInteractionEdit)
            Assert.Equal("Edited", DiaryTests.Sql("SELECT Detail FROM Interactions WHERE InteractionGUID = @p0", i.InteractionGUID).Rows(0)(0))
            Press(m.rbInteractionsPrint)
            Assert.StartsWith("1 pages", shown)
            m.Grid.Row = find()
            Press(m.rbInteractionDelete)
            Assert.Equal("Delete Interaction: Ok to delete Edited", d.Shown.Single)
            m.Close()
        End Using
        Assert.Equal(0, CInt(DiaryTests.Sql("SELECT COUNT(*) FROM Interactions WHERE InteractionGUID = @p0", i.InteractionGUID).Rows(0)(0)))
        ' The interaction's transaction was deleted with it.
        Assert.Equal(0, CInt(DiaryTests.Sql("SELECT COUNT(*) FROM Transactions WHERE TransactionGUID = @p0", i.InteractionGUID).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ProductsAndServicesAddEditDelete()
        ' A fresh code on each run keeps this test's product rows apart from rows left by other
        ' runs.
        Dim code As String = "P" & Guid.NewGuid.ToString("N").Substring(0, 8), where As String = " FROM Products WHERE ProdCode = @p0", shown As String = ""
        Dim handle = Sub(x As Form)
                         With CType(x, F_Products)
                             .cmdNew.PerformClick()
                             .txtCode.Text = code
                             .txtDescription.Text = "Massage"
                             .numCost.Value = 250
                             .txtDoq.Text = "hour"
                             .cmdSave.PerformClick()
                             ' Records the saved description, cost and unit, and whether Select is
                             ' visible when the list is opened from the main form.
                             shown = String.Join("|", DiaryTests.Sql("SELECT Description, UnitCost, doq" & where, code).Rows(0).ItemArray) & "|" & .cmdSelect.Visible
                             .numCost.Value = 275
                             .cmdSave.PerformClick()
                             ' Saving again updates the same row, so 250 becomes 275.
                             shown &= "|" & String.Join("|", DiaryTests.Sql("SELECT UnitCost" & where, code).Rows(0).ItemArray)
                             .cmdDelete.PerformClick()
                             ' The default instance lives on and owns its message box, which, finalized at
                             ' exit after the default font, would throw.
                             For Each o As Form In .OwnedForms
                                 o.Dispose()
                             Next
                             .Cancel_Button.PerformClick()
                         End With
                     End Sub
        Using d As New Dialogs, m As F_Main = Main(d, handle)
            Press(m.rbEditProducts)
            m.Close()
            ' Deleting asks once.
            Assert.Equal("Delete product: Delete Massage?", d.Shown.Single)
        End Using
        Assert.Equal("Massage|250.0000|hour|False|275.0000", shown)
        Assert.Equal(0, CInt(DiaryTests.Sql("SELECT COUNT(*)" & where, code).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub AccountSummaryOfTheContactsBalances()
        ' One contact owes 80 and the other is in credit by 5.
        Book(NewContact("SumOwes"), #1/5/2024#, -80)
        Book(NewContact("SumCredit"), #1/5/2024#, 5)
        Dim shown As String = Nothing
        Dim handle = Sub(x As Form)
                         If TypeOf x Is PrintPreviewDialog Then
                             shown = Report(x)
                             Return
                         End If
                         ' Debit keeps only balances below zero.
                         CType(x, F_AccountSummary).rbDebit.Checked = True
                         CType(x, F_AccountSummary).cmdOK.PerformClick()
                     End Sub
        Using d As New Dialogs, m As F_Main = Main(d, handle)
            Press(m.rbAccountSummary)
            m.Close()
        End Using
        Assert.Contains(vbLf & "Name|Company|Balance" & vbLf, shown)
        ' Only SumOwes is listed, with an empty company and -80.00; SumCredit is left out.
        Assert.Equal({"SumOwes, Ann||-80.00"}, shown.Split(CChar(vbLf)).Where(Function(l) l.StartsWith("Sum")))
    End Sub

    <Fact>
    Public Sub InvoiceTotalsTakeBillableItemsWithVatIncludedAndTheNextNumber()
        ' The settings are changed below and set back at the end.
        Dim format As Integer = MySettings.InvoiceFormat, padding As Integer = MySettings.InvoicePadding
        ' Format 4 is yyyy/MM/ and padding 5 pads the number, e.g. invoice 42 in June 2024 becomes
        ' 2024/06/00042.
        MySettings.InvoiceFormat = 4
        MySettings.InvoicePadding = 5
        Dim n As Integer = CInt(DiaryTests.Sql("SELECT InvoiceNo FROM InvoiceNumbers").Rows(0)(0)), i As C_Interaction = NewInteraction("Totals"), j As C_Interaction = NewInteraction("Unbilled")
        ' i gets a billable item of 3 × 10 = 30 and a non-billable one of 40; j gets only a
        ' non-billable item.
        For Each c In {New With {.i = i, .Units = 3, .Cost = 10D, .Billable = True}, New With {.i = i, .Units = 1, .Cost = 40D, .Billable = False}, New With {.i = j, .Units = 2, .Cost = 9D, .Billable = False}}
            Dim item As New C_Item
            item.InteractionGUID = c.i.InteractionGUID
            item.ProductGUID = Guid.NewGuid.ToString
            item.Units = c.Units
            item.Unitcost = c.Cost
            item.Billable = c.Billable
            c.i.Items.Items.Add(item, item.ItemGUID)
        Next
        Assert.True(i.Save())
        Assert.True(i.CreateInvoice())
        ' Only the 30 is invoiced, with VAT included: VAT 3.68 (30 × 14 ÷ 114, the same split as
        ' 114 into 100 and 14) plus a subtotal of 26.32 make 30, all stored negative, and DocNo is
        ' the next invoice number in the new format.
        Assert.Equal(Now.ToString("yyyy/MM/") & (n + 1).ToString("00000") & "|-26.3200|3.6800|-30.0000", String.Join("|", DiaryTests.Sql("SELECT DocNo, Subtotal, VAT, Total FROM Transactions WHERE TransactionGUID = @p0", i.InteractionGUID).Rows(0).ItemArray))
        ' The invoice's own getters return the same figures as positive values.
        Assert.Equal("30.00|3.68|26.32", String.Join("|", i.Invoice.GetInvoiceValue.ToString("0.00"), i.Invoice.GetVAT, i.Invoice.GetexVatValue.ToString("0.00")))
        Using d As New Dialogs
            ' With nothing billable, no invoice is made and a message says so.
            Assert.False(j.CreateInvoice())
            Assert.Equal("Create Invoice: No billable items to invoice", d.Shown.Single)
        End Using
        Assert.False(j.HasInvoice)
        MySettings.InvoiceFormat = 2
        MySettings.InvoicePadding = 3
        Dim r As Integer = CInt(DiaryTests.Sql("SELECT ReceiptNo FROM InvoiceNumbers").Rows(0)(0))
        ' Receipts draw on their own counter, ReceiptNo, in the format and padding set here: the
        ' month's abbreviation, a slash and three digits.
        Assert.Equal(Now.ToString("MMM/", Globalization.CultureInfo.InvariantCulture) & (r + 1).ToString("000"), New C_Transaction().GetNextDocNo())
        MySettings.InvoiceFormat = format
        MySettings.InvoicePadding = padding
    End Sub

    <Fact>
    Public Sub BalanceAsAtADateTakesThatWholeDay()
        Dim guid As String = NewContact("AsAt")
        ' 11:45 PM on 1 March still counts as at 1 March, and the 2 March payment counts by 8 AM
        ' that day.
        Book(guid, #3/1/2024 11:45:00 PM#, -10)
        Book(guid, #3/2/2024#, 4)
        Dim t As New C_Transactions(guid)
        ' Before, at and after: 0, -10 and -10 + 4 = -6.
        Assert.Equal({0D, -10D, -6D}, {t.GetBalanceAsAt(#2/29/2024#), t.GetBalanceAsAt(#3/1/2024#), t.GetBalanceAsAt(#3/2/2024 8:00:00 AM#)})
    End Sub

    <Fact>
    Public Sub StatementsAndSummaryChooseContactsByBalanceTypeAndOrder()
        ' BalMore's invoice is two months back, BalLess's falls on the first of last month and
        ' BalCredit's payment on the last day of last month; BalNil has no transactions.
        Dim lastMonth As Date = Today.AddMonths(-1)
        Book(NewContact("BalMore"), lastMonth.AddMonths(-1), -80)
        Book(NewContact("BalLess"), New Date(lastMonth.Year, lastMonth.Month, 1), -20)
        Book(NewContact("BalCredit"), New Date(lastMonth.Year, lastMonth.Month, 1).AddMonths(1).AddDays(-1), 5)
        NewContact("BalNil")
        Dim contacts As DataTable = New C_Dataprovider().Fetch("SELECT * FROM Contacts WHERE Surname LIKE 'Bal%' ORDER BY Surname")
        ' Each case gives the balance type, the summary's order, the contacts expected on the
        ' statements, then the contacts expected in the summary.
        For Each c As String In {"All|Name|BalCredit BalLess BalMore BalNil|BalCredit BalLess BalMore BalNil", "NonZero|Balance|BalCredit BalLess BalMore|BalMore BalLess BalCredit",
                                 "Credit|Name|BalCredit|BalCredit", "Debit|Balance|BalLess BalMore|BalMore BalLess"}
            Dim p As String() = c.Split("|"c), lines As String() = Nothing
            Using d As New Dialogs, s As New F_Statements, a As New F_AccountSummary
                ' Both previews come through here, and lines keeps the most recent one.
                d.OnForm = Sub(x) lines = Report(x).Split(CChar(vbLf))
                s.Datasource = contacts
                s.Show()
                CType(s.Controls.Find("rb" & p(0), True)(0), RadioButton).Checked = True
                s.cmdOK.PerformClick()
                ' Statement name lines follow a "--" break, and their last word is the surname;
                ' the statements keep the table's surname order whatever the summary order.
                Assert.Equal(p(2), String.Join(" ", lines.Where(Function(l, k) k > 0 AndAlso lines(k - 1) = "--").Select(Function(l) l.Split(" "c).Last)))
                a.Show()
                CType(a.Controls.Find("rb" & p(0), True)(0), RadioButton).Checked = True
                CType(a.Controls.Find("rb" & p(1), True)(0), RadioButton).Checked = True
                ' The summary sorted by balance lists -80, -20 and 5, that is BalMore, BalLess and
                ' BalCredit.
                a.cmdOK.PerformClick()
                ' Summary lines begin with "Surname, FirstName", and only the part before the
                ' comma is compared.
                Assert.Equal(p(3), String.Join(" ", lines.Where(Function(l) l.StartsWith("Bal")).Select(Function(l) l.Split(","c)(0))))
            End Using
        Next
    End Sub
End Class
