''' <summary>
''' Statements of the given contacts (rows with ContactGUID, Title, FirstName, Surname, Company,
''' PAdr1-4) for a period: opening balance, the period's transactions and the closing balance.
''' Balances are sums of Transactions.Total; below zero the contact owes (invoices are negative).
''' </summary>
Public Class R_Statement
    ''' <summary>
    ''' Applied to the closing balance through Fits: CreditOnly keeps balances above zero and
    ''' DebitOnly those below.
    ''' </summary>
    Public Enum BalanceTypeEnum
        All
        NonZero
        CreditOnly
        DebitOnly
    End Enum

    Public Enum SortOrderTypeEnum
        Name
        Balance
    End Enum

    Private _Contacts As DataTable
    Private _From As Date
    Private _To As Date

    Public Sub New(ByVal Contacts As DataTable, ByVal FromDate As Date, ByVal ToDate As Date)
        _Contacts = Contacts
        ' Times are dropped so both ends of the period compare as whole days in Preview.
        _From = FromDate.Date
        _To = ToDate.Date
    End Sub

    ''' <summary>
    ''' Shared so that R_AccountSummary filters by the same rules; a zero balance passes only All.
    ''' </summary>
    Friend Shared Function Fits(ByVal Balance As Decimal, ByVal BalanceType As BalanceTypeEnum) As Boolean
        Select Case BalanceType
            Case BalanceTypeEnum.NonZero : Return Balance <> 0
            Case BalanceTypeEnum.CreditOnly : Return Balance > 0
            Case BalanceTypeEnum.DebitOnly : Return Balance < 0
        End Select
        Return True
    End Function

    Public Sub Preview(ByVal BalanceType As BalanceTypeEnum)
        Dim Doc As New R_Document("Statement", 0.12, 0.13, 0.12, 0.24, -0.13, -0.13, -0.13)
        For Each c As DataRow In _Contacts.Rows
            Dim T As New C_Transactions(Field(c, "ContactGUID"))
            ' The opening balance is the balance as at the day before the period, e.g. 29 Feb 2024
            ' for a period from 1 Mar, so transactions on the first day appear as lines.
            Dim Bal As Decimal = T.GetBalanceAsAt(_From.AddDays(-1))
            ' Closing is read on its own rather than taken from the running Bal, and it alone
            ' decides whether the contact is printed.
            Dim Closing As Decimal = T.GetBalanceAsAt(_To)
            If Not Fits(Closing, BalanceType) Then Continue For
            ' Each contact starts on its own page; the break before the first contact is dropped
            ' by OnPrintPage because the page is still empty.
            Doc.Break()
            Doc.Add(True, (Field(c, "Title") & " " & Field(c, "FirstName") & " " & Field(c, "Surname")).Trim)
            For Each a As String In New String() {"Company", "PAdr1", "PAdr2", "PAdr3", "PAdr4"}
                If Field(c, a) <> "" Then Doc.Add(False, Field(c, a))
            Next
            Doc.Add(False, "")
            Doc.Add(True, "Period " & _From.ToShortDateString & " to " & _To.ToShortDateString)
            Doc.Add(True, "Date", "Document", "Type", "Detail", "Debit", "Credit", "Balance")
            Doc.Add(False, "", "", "", "Opening balance", "", "", Bal.ToString("N2"))
            For Each r As DataRow In T.GetItemsAsDatatable.Rows
                ' Only the date counts, so a transaction at 2:30 PM on the last day still falls in
                ' the period.
                Dim d As Date = CDate(r("IDate")).Date
                If d < _From OrElse d > _To Then Continue For
                Dim Amount As Decimal = r("Amount")
                ' Running balance, e.g. an opening of -114, then +14 gives -100, then -50 gives
                ' -150.
                Bal += Amount
                ' Negative amounts (invoices) go to Debit as positive figures and positive amounts
                ' (payments) to Credit; a zero amount fills neither column.
                Doc.Add(False, d.ToShortDateString, r("DocNo").ToString, r("Type").ToString, r("Interaction").ToString, If(Amount < 0, (-Amount).ToString("N2"), ""), If(Amount > 0, Amount.ToString("N2"), ""), Bal.ToString("N2"))
            Next
            Doc.Add(True, "", "", "", "Closing balance", "", "", Closing.ToString("N2"))
        Next
        Doc.Preview()
    End Sub

    ''' <summary>
    ''' A contact's value as text, empty where the rows have no such column.
    ''' </summary>
    Private Shared Function Field(ByVal Contact As DataRow, ByVal Name As String) As String
        ' Callers can pass tables that lack some title or address columns; a missing column prints
        ' as empty text, so its address line is skipped.
        If Contact.Table.Columns.Contains(Name) Then Return Contact(Name).ToString
        Return ""
    End Function

End Class

''' <summary>
''' A page of the reports: the company heading from the settings, then lines of cells in columns
''' given as fractions of the page width (negative = right-aligned); a one-cell line spans the page.
''' </summary>
Friend Class R_Document
    Inherits Printing.PrintDocument

    Private _Title As String
    Private _Widths() As Single
    ''' <summary>
    ''' The cells of each line, with Nothing marking a page break; _Bold holds the matching flag at
    ''' the same index.
    ''' </summary>
    Private _Lines As New Generic.List(Of String())
    Private _Bold As New Generic.List(Of Boolean)
    ''' <summary>
    ''' Index of the next line to print; it is kept between OnPrintPage calls so that each page
    ''' carries on where the last one stopped.
    ''' </summary>
    Private _Pos As Integer

    Public Sub New(ByVal Title As String, ByVal ParamArray Widths() As Single)
        _Title = Title
        _Widths = Widths
        DocumentName = Title
    End Sub

    Public Sub Add(ByVal Bold As Boolean, ByVal ParamArray Cells() As String)
        _Lines.Add(Cells)
        _Bold.Add(Bold)
    End Sub

    ''' <summary>
    ''' Starts a new page unless the page is still empty.
    ''' </summary>
    Public Sub Break()
        ' The Nothing line is the break marker that OnPrintPage reads.
        Add(False, Nothing)
    End Sub

    Public Sub Preview()
        ' A document that holds only breaks counts as empty and is not previewed.
        Dim Empty As Boolean = True
        For Each Line As String() In _Lines
            If Line IsNot Nothing Then Empty = False
        Next
        If Empty Then
            MessageBox.Show("Nothing to print", _Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            Using d As New PrintPreviewDialog
                d.Document = Me
                d.WindowState = FormWindowState.Maximized
                d.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, _Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resetting _Pos lets the same document print again from its first line, as happens when the
    ''' preview renders it and when it is printed later.
    ''' </summary>
    Protected Overrides Sub OnBeginPrint(ByVal e As Printing.PrintEventArgs)
        MyBase.OnBeginPrint(e)
        _Pos = 0
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As Printing.PrintPageEventArgs)
        MyBase.OnPrintPage(e)
        Dim g As Graphics = e.Graphics, m As Rectangle = e.MarginBounds, y As Single = m.Top
        Using f As New Font("Arial", 9), fb As New Font("Arial", 9, FontStyle.Bold), ft As New Font("Arial", 14, FontStyle.Bold)
            Dim s As New StringFormat(StringFormatFlags.NoWrap)
            s.Trimming = StringTrimming.EllipsisCharacter
            Dim sr As New StringFormat(s)
            sr.Alignment = StringAlignment.Far
            Try
                If IO.File.Exists(MySettings.CompanyLogo) Then
                    Using img As Image = Image.FromFile(MySettings.CompanyLogo)
                        ' The logo is drawn 60 units high at the top right, with width = 60 ×
                        ' width ÷ height in integer division; e.g. a 200×100 image is drawn 120
                        ' wide. A logo that fails to load is left out.
                        g.DrawImage(img, m.Right - 60 * img.Width \ img.Height, m.Top, 60 * img.Width \ img.Height, 60)
                    End Using
                End If
            Catch ex As Exception
            End Try
            g.DrawString(MySettings.CompanyName, ft, Brushes.Black, m.Left, y)
            y += ft.GetHeight(g)
            Dim Company As String = MySettings.CompanyAddress & vbCrLf & "Tel: " & MySettings.CompanyTelephone & If(MySettings.VATNumber <> "", vbCrLf & "VAT no: " & MySettings.VATNumber, "")
            g.DrawString(Company, f, Brushes.Black, m.Left, y)
            y += g.MeasureString(Company, f).Height + 10
            g.DrawString(_Title, ft, Brushes.Black, m.Left, y)
            g.DrawString(Today.ToShortDateString, f, Brushes.Black, New RectangleF(m.Left, y, m.Width, ft.GetHeight(g)), sr)
            y += ft.GetHeight(g) + 4
            g.DrawLine(Pens.Black, m.Left, y, m.Right, y)
            y += 8
            ' First is the index where this page's lines begin; it tells a break at the top of a
            ' page apart from one that follows printed lines.
            Dim First As Integer = _Pos
            Dim h As Single = fb.GetHeight(g) + 2
            Do While _Pos < _Lines.Count
                Dim Cells() As String = _Lines(_Pos)
                If Cells Is Nothing Then
                    _Pos += 1
                    ' A break after printed lines ends the page and the marker is used up; a break
                    ' at the top is skipped. E.g. with lines [break, A, B, break, C], page 1 skips
                    ' the first break, prints A and B and stops at the second break; page 2 prints
                    ' C.
                    If _Pos - 1 > First Then Exit Do
                    First = _Pos
                    Continue Do
                End If
                ' Every line takes the bold font's height plus 2, so the page ends as soon as the
                ' next line would cross the bottom margin.
                If y + h > m.Bottom Then Exit Do
                Dim x As Single = m.Left
                For i As Integer = 0 To Cells.Length - 1
                    ' A single cell spans the whole width; otherwise column i gets |Widths(i)| of
                    ' it, so a line needs a width for each of its cells.
                    Dim w As Single = If(Cells.Length = 1, m.Width, Math.Abs(_Widths(i)) * m.Width)
                    ' The last 4 units of each cell are left free; a negative width right-aligns
                    ' the cell through sr, and text that does not fit ends in an ellipsis.
                    g.DrawString(Cells(i), If(_Bold(_Pos), fb, f), Brushes.Black, New RectangleF(x, y, w - 4, h), If(Cells.Length > 1 AndAlso _Widths(i) < 0, sr, s))
                    x += w
                Next
                y += h
                _Pos += 1
            Loop
        End Using
        ' Another page follows only while a real line remains, so breaks at the end never add a
        ' blank page.
        e.HasMorePages = False
        For i As Integer = _Pos To _Lines.Count - 1
            If _Lines(i) IsNot Nothing Then e.HasMorePages = True
        Next
    End Sub

End Class
