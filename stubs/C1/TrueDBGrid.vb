' Stands in for ComponentOne's C1.Win.C1TrueDBGrid: a bound grid on a Windows Forms DataGridView.
Imports System.Drawing.Printing

Namespace Global.C1.Win.C1TrueDBGrid

    Public Enum AlignHorzEnum
        Near
        Center
        Far
    End Enum

    ''' <summary>
    ''' The real C1TrueDBGrid's MarqueeEnum has more marquee styles, such as HighlightCell and
    ''' NoMarquee; this stub keeps only two.
    ''' </summary>
    Public Enum MarqueeEnum
        SolidCellBorder
        HighlightRow
    End Enum

    Public Enum RowSizingEnum
        None
        AllRows
    End Enum

    Public Enum MultiSelectEnum
        None
        Simple
    End Enum

    ''' <summary>
    ''' This stub's event arguments carry no data, while C1TrueDBGrid's also give the row and column
    ''' that were current before the change (LastRow, LastCol).
    ''' </summary>
    Public Class RowColChangeEventArgs
        Inherits EventArgs
    End Class

    Public Class C1TrueDBGrid
        Inherits Control
        Implements ISupportInitialize

        Friend ReadOnly View As New DataGridView With {.Dock = DockStyle.Fill, .AutoGenerateColumns = False, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .BackgroundColor = SystemColors.Window, .BindingContext = New BindingContext}
        Private ReadOnly _bs As New BindingSource
        Private ReadOnly _caption As New Label With {.Dock = DockStyle.Top, .Height = 20, .TextAlign = ContentAlignment.MiddleCenter, .Visible = False}
        Private ReadOnly _footer As New Label With {.Dock = DockStyle.Bottom, .Height = 20, .Visible = False}
        Private _src As Object, _member As String = "", _binding, _extend As Boolean, _marquee As MarqueeEnum
        ''' <summary>
        ''' This is a plain list, so columns can be reached only by index; C1TrueDBGrid's column
        ''' collection can also be indexed by field name.
        ''' </summary>
        Public ReadOnly Property Columns As New List(Of C1DataColumn)
        Public ReadOnly Property Splits As New List(Of Split)
        Public ReadOnly Property PrintInfo As PrintSettings
        Public ReadOnly Property PreviewInfo As New PreviewSettings
        Public ReadOnly Property Images As New List(Of Image)
        Public Property PropBag As String
        Public Property GroupByCaption As String
        ''' <summary>
        ''' Apart from AllowUpdate, which cancels cell edits in the constructor, these flags are
        ''' only stored and never applied to the DataGridView. Unlike in C1TrueDBGrid, they do not
        ''' switch sorting, column moving, row sizing, multi-select, alternating row colours, the
        ''' filter bar or record selectors.
        ''' </summary>
        Public Property AllowColMove As Boolean = True
        Public Property AllowColSelect As Boolean = True
        Public Property AllowSort As Boolean = True
        Public Property AllowRowSizing As RowSizingEnum = RowSizingEnum.AllRows
        Public Property MultiSelect As MultiSelectEnum = MultiSelectEnum.Simple
        Public Property AlternatingRows As Boolean
        Public Property AllowFilter As Boolean = True
        Public Property AllowRowSelect As Boolean = True
        Public Property AllowUpdate As Boolean = True
        Public Property AllowUpdateOnBlur As Boolean = True
        Public Property FilterBar As Boolean
        Public Property RecordSelectors As Boolean = True
        Public Event RowColChange(sender As Object, e As RowColChangeEventArgs)

        Public Sub New()
            PrintInfo = New PrintSettings(Me)
            Splits.Add(New Split(Me))
            Controls.Add(View) : Controls.Add(_caption) : Controls.Add(_footer)
            AddHandler View.CurrentCellChanged, Sub(s, e) If Not _binding AndAlso Row >= 0 Then RaiseEvent RowColChange(Me, New RowColChangeEventArgs)
            AddHandler View.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler View.CellBeginEdit, Sub(s, e) e.Cancel = Not AllowUpdate
        End Sub

        Public Property DataSource As Object
            Get
                Return _src
            End Get
            Set(value As Object)
                _src = value : Bind(True)
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return _member
            End Get
            Set(value As String)
                _member = If(value, "") : Bind(True)
            End Set
        End Property

        Public Sub Rebind(holdFields As Boolean)
            Bind(holdFields)
        End Sub

        ' Builds one column per field of the source; with hold, columns of the same name keep their layout.
        Private Sub Bind(hold As Boolean)
            Dim layout = If(hold, GetLayout(), Nothing)
            _binding = True
            Try
                View.DataSource = Nothing : View.Columns.Clear() : Columns.Clear()
                Dim src = _src, ds = TryCast(_src, DataSet)
                If ds IsNot Nothing Then src = If(ds.Tables.Contains(_member), ds.Tables(_member), If(ds.Tables.Count > 0, ds.Tables(0), Nothing))
                If TypeOf src Is DataTable Then src = New DataView(CType(src, DataTable))
                ' A list that tells no changes (a Collection) is shown as it stood at this bind, until the next.
                If TypeOf src Is IList AndAlso TypeOf src IsNot IBindingList Then src = New ArrayList(CType(src, IList))
                _bs.DataSource = src
                For Each p As PropertyDescriptor In _bs.GetItemProperties(Nothing)
                    If GetType(IList).IsAssignableFrom(p.PropertyType) Then Continue For
                    Dim c As DataGridViewColumn = If(p.PropertyType Is GetType(Boolean), New DataGridViewCheckBoxColumn, New DataGridViewTextBoxColumn)
                    c.Name = p.Name : c.DataPropertyName = p.Name : c.HeaderText = p.DisplayName
                    View.Columns.Add(c)
                    Columns.Add(New C1DataColumn(Me, c, p))
                Next
                View.DataSource = _bs
                If layout IsNot Nothing Then SetLayout(layout)
                Extend()
                ShowFooter()
            Finally
                _binding = False
            End Try
        End Sub

        Private Function GetLayout() As DataTable
            Dim t As New DataTable("Column")
            t.Columns.Add("Name") : t.Columns.Add("Caption") : t.Columns.Add("Order", GetType(Integer))
            t.Columns.Add("Width", GetType(Integer)) : t.Columns.Add("Visible", GetType(Boolean))
            For Each c In Columns
                t.Rows.Add(c.DataField, c.Caption, c.Col.DisplayIndex, c.Display.Width, c.Col.Visible)
            Next
            Return t
        End Function

        Private Sub SetLayout(t As DataTable)
            For Each r As DataRow In t.Select("", "Order")
                Dim c = Columns.Find(Function(x) x.DataField = CStr(r("Name")))
                If c Is Nothing Then Continue For
                c.Caption = CStr(r("Caption")) : c.Display.Width = CInt(r("Width")) : c.Col.Visible = CBool(r("Visible"))
                c.Col.DisplayIndex = Math.Min(CInt(r("Order")), Columns.Count - 1)
            Next
            Extend()
        End Sub

        ' Writes each column's name, caption, order, width and visibility.
        Public Sub SaveLayout(filename As String)
            GetLayout().WriteXml(filename, XmlWriteMode.WriteSchema)
        End Sub

        Public Sub LoadLayout(filename As String)
            Dim t As New DataTable
            t.ReadXml(filename)
            SetLayout(t)
        End Sub

        Public Property Row As Integer
            Get
                Return View.CurrentCellAddress.Y
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= View.Rows.Count Then Return
                Dim c = If(View.CurrentCell IsNot Nothing AndAlso View.CurrentCell.Visible, View.CurrentCell.ColumnIndex, -1)
                If c < 0 Then c = Columns.FindIndex(Function(x) x.Col.Visible)
                If c >= 0 Then View.CurrentCell = View(c, value)
            End Set
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                Return View.Rows.Count
            End Get
        End Property

        ' Value of a data column in a shown row.
        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Return Columns(col).Prop.GetValue(_bs(row))
            End Get
            Set(value As Object)
                Dim v = TryCast(_bs(row), DataRowView)
                If v IsNot Nothing Then v.Row(Columns(col).DataField) = value Else Columns(col).Prop.SetValue(_bs(row), value)
                View.InvalidateRow(row)
            End Set
        End Property

        ' The list item at a bookmark (for a table, a DataRowView).
        Default Public ReadOnly Property Item(bookmark As Integer) As Object
            Get
                Dim v = TryCast(_bs.List, DataView)
                If v Is Nothing Then Return _bs.List(bookmark)
                Dim r = v.Table.Rows(bookmark)
                For Each rv As DataRowView In v
                    If rv.Row Is r Then Return rv
                Next
                Return Nothing
            End Get
        End Property

        ' A table row's bookmark is its index in the table, a list item's its index in the list.
        Public Function RowBookmark(row As Integer) As Integer
            Dim v = TryCast(_bs(row), DataRowView)
            Return If(v Is Nothing, row, v.Row.Table.Rows.IndexOf(v.Row))
        End Function

        ' Deletes from the source too, when the grid shows a copy of it.
        Public Sub Delete(row As Integer)
            Dim item = _bs(row)
            _bs.RemoveAt(row)
            If _bs.List IsNot _src AndAlso TypeOf _src Is IList Then CType(_src, IList).Remove(item)
        End Sub

        Public Sub UpdateData()
            View.EndEdit()
            _bs.EndEdit()
        End Sub

        Public Property Caption As String
            Get
                Return _caption.Text
            End Get
            Set(value As String)
                _caption.Text = value : _caption.Visible = value <> ""
            End Set
        End Property

        Public Property MarqueeStyle As MarqueeEnum
            Get
                Return _marquee
            End Get
            Set(value As MarqueeEnum)
                _marquee = value
                View.SelectionMode = If(value = MarqueeEnum.HighlightRow, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            End Set
        End Property

        Public Property ExtendRightColumn As Boolean
            Get
                Return _extend
            End Get
            Set(value As Boolean)
                _extend = value : Extend()
            End Set
        End Property

        ' The last shown column fills the rest of the width, keeping its own width in its Tag to go back to.
        Friend Sub Extend()
            Dim last As DataGridViewColumn = Nothing
            For Each c As DataGridViewColumn In View.Columns
                If c.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Then c.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet : c.Width = CInt(c.Tag)
                If c.Visible AndAlso (last Is Nothing OrElse c.DisplayIndex > last.DisplayIndex) Then last = c
            Next
            If _extend AndAlso last IsNot Nothing Then last.Tag = last.Width : last.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End Sub

        ''' <summary>
        ''' C1TrueDBGrid shows a footer row with a cell under each column. This stub shows one label
        ''' at the bottom that joins the columns' "caption: footer" pairs.
        ''' </summary>
        Public Property ColumnFooters As Boolean
            Get
                Return _footer.Visible
            End Get
            Set(value As Boolean)
                _footer.Visible = value
            End Set
        End Property

        Friend Sub ShowFooter()
            _footer.Text = String.Join("   ", From c In Columns Where c.FooterText <> "" Select c.Caption & ": " & c.FooterText)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Class GridStyle
            Private ReadOnly _s As DataGridViewCellStyle, _sel As Boolean

            Friend Sub New(s As DataGridViewCellStyle, Optional selected As Boolean = False)
                _s = s : _sel = selected
            End Sub

            Public Property HorizontalAlignment As AlignHorzEnum
                Get
                    Select Case _s.Alignment
                        Case DataGridViewContentAlignment.MiddleCenter : Return AlignHorzEnum.Center
                        Case DataGridViewContentAlignment.MiddleRight : Return AlignHorzEnum.Far
                    End Select
                    Return AlignHorzEnum.Near
                End Get
                Set(value As AlignHorzEnum)
                    _s.Alignment = {DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleRight}(value)
                End Set
            End Property

            Public Property BackColor As Color
                Get
                    Return If(_sel, _s.SelectionBackColor, _s.BackColor)
                End Get
                Set(value As Color)
                    If _sel Then _s.SelectionBackColor = value Else _s.BackColor = value
                End Set
            End Property

            Public Property ForeColor As Color
                Get
                    Return If(_sel, _s.SelectionForeColor, _s.ForeColor)
                End Get
                Set(value As Color)
                    If _sel Then _s.SelectionForeColor = value Else _s.ForeColor = value
                End Set
            End Property

            Public Property WrapText As Boolean
                Get
                    Return _s.WrapMode = DataGridViewTriState.True
                End Get
                Set(value As Boolean)
                    _s.WrapMode = If(value, DataGridViewTriState.True, DataGridViewTriState.False)
                End Set
            End Property
        End Class

        Public Class DisplayColumnList
            Inherits List(Of C1DisplayColumn)

            Friend Sub New(items As IEnumerable(Of C1DisplayColumn))
                MyBase.New(items)
            End Sub

            ' By caption or field name.
            Default Public Overloads ReadOnly Property Item(name As String) As C1DisplayColumn
                Get
                    Dim d = Find(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) OrElse
                                     String.Equals(c.DataColumn.DataField, name, StringComparison.OrdinalIgnoreCase))
                    If d Is Nothing Then Throw New ArgumentException("No column named " & name)
                    Return d
                End Get
            End Property
        End Class

        Public Class PreviewSettings
            Public Property Location As Point
            Public Property Size As Size
            Public Property ZoomFactor As Double
        End Class

        Public Class PrintSettings
            Private ReadOnly _g As C1TrueDBGrid
            Public Property PageSettings As PageSettings

            Friend Sub New(g As C1TrueDBGrid)
                _g = g
            End Sub

            ' Previews the shown columns and rows, page after page.
            Public Sub PrintPreview()
                Dim cols = (From c As DataGridViewColumn In _g.View.Columns Where c.Visible Order By c.DisplayIndex).ToList()
                Dim total = Math.Max(1, cols.Sum(Function(c) c.Width)), row = 0
                Using doc As New PrintDocument With {.DocumentName = _g.Caption}, dlg As New PrintPreviewDialog With {.Document = doc}
                    If PageSettings IsNot Nothing Then doc.DefaultPageSettings = PageSettings
                    If _g.PreviewInfo.ZoomFactor > 0 Then dlg.PrintPreviewControl.Zoom = _g.PreviewInfo.ZoomFactor / 100
                    AddHandler doc.BeginPrint, Sub(s, e) row = 0
                    AddHandler doc.PrintPage,
                        Sub(s, e)
                            Dim m = e.MarginBounds, k = CSng(m.Width / total), y As Single = m.Top
                            Dim h = _g.View.Font.GetHeight(e.Graphics) + 4
                            Dim line = Sub(text As Func(Of DataGridViewColumn, String), f As Font)
                                           Dim x As Single = m.Left
                                           For Each c In cols
                                               e.Graphics.DrawString(text(c), f, Brushes.Black, New RectangleF(x, y, c.Width * k - 2, h))
                                               x += c.Width * k
                                           Next
                                           y += h
                                       End Sub
                            Using b As New Font(_g.View.Font, FontStyle.Bold)
                                If _g.Caption <> "" Then e.Graphics.DrawString(_g.Caption, b, Brushes.Black, m.Left, y) : y += h * 1.5F
                                line(Function(c) c.HeaderText, b)
                            End Using
                            e.Graphics.DrawLine(Pens.Black, m.Left, y, m.Right, y)
                            Do While row < _g.View.Rows.Count AndAlso y + h <= m.Bottom
                                Dim r = _g.View.Rows(row)
                                line(Function(c) Convert.ToString(r.Cells(c.Index).FormattedValue), _g.View.Font)
                                row += 1
                            Loop
                            e.HasMorePages = row < _g.View.Rows.Count
                        End Sub
                    dlg.ShowDialog(_g.FindForm())
                End Using
            End Sub
        End Class
    End Class

    Public Class Split
        Private ReadOnly _g As C1TrueDBGrid
        Public ReadOnly Property SelectedStyle As C1TrueDBGrid.GridStyle

        Friend Sub New(g As C1TrueDBGrid)
            _g = g : SelectedStyle = New C1TrueDBGrid.GridStyle(g.View.DefaultCellStyle, True)
        End Sub

        Public ReadOnly Property DisplayColumns As C1TrueDBGrid.DisplayColumnList
            Get
                Return New C1TrueDBGrid.DisplayColumnList(From c In _g.Columns Select c.Display)
            End Get
        End Property

        Public ReadOnly Property Rows As DataGridViewRowCollection
            Get
                Return _g.View.Rows
            End Get
        End Property

        Public Property MarqueeStyle As MarqueeEnum
            Get
                Return _g.MarqueeStyle
            End Get
            Set(value As MarqueeEnum)
                _g.MarqueeStyle = value
            End Set
        End Property

        Public Property ExtendRightColumn As Boolean
            Get
                Return _g.ExtendRightColumn
            End Get
            Set(value As Boolean)
                _g.ExtendRightColumn = value
            End Set
        End Property
    End Class

    Public Class C1DataColumn
        Friend ReadOnly Grid As C1TrueDBGrid, Col As DataGridViewColumn, Prop As PropertyDescriptor, Display As C1DisplayColumn
        Private _format, _footer As String

        Friend Sub New(g As C1TrueDBGrid, c As DataGridViewColumn, p As PropertyDescriptor)
            Grid = g : Col = c : Prop = p : Display = New C1DisplayColumn(Me)
        End Sub

        Friend ReadOnly Property DataField As String
            Get
                Return Prop.Name
            End Get
        End Property

        Public Property Caption As String
            Get
                Return Col.HeaderText
            End Get
            Set(value As String)
                Col.HeaderText = value
            End Set
        End Property

        ' "Currency" or a .NET format string.
        Public Property NumberFormat As String
            Get
                Return _format
            End Get
            Set(value As String)
                ' Only "Currency" is translated here. C1TrueDBGrid's other named formats, such as
                ' "Percent" or "Short Date", reach the cell style unchanged and are read as .NET
                ' custom format strings.
                _format = value : Col.DefaultCellStyle.Format = If(value = "Currency", "C", value)
            End Set
        End Property

        Public Property FooterText As String
            Get
                Return _footer
            End Get
            Set(value As String)
                _footer = value : Grid.ShowFooter()
            End Set
        End Property

        ''' <summary>
        ''' This is only stored, so rows are never filtered by it, unlike C1TrueDBGrid, where the
        ''' filter bar's text filters the column.
        ''' </summary>
        Public Property FilterText As String
    End Class

    Public Class C1DisplayColumn
        Public ReadOnly Property DataColumn As C1DataColumn
        Public ReadOnly Property Style As C1TrueDBGrid.GridStyle
        Public ReadOnly Property HeadingStyle As C1TrueDBGrid.GridStyle

        Friend Sub New(c As C1DataColumn)
            DataColumn = c
            Style = New C1TrueDBGrid.GridStyle(c.Col.DefaultCellStyle)
            HeadingStyle = New C1TrueDBGrid.GridStyle(c.Col.HeaderCell.Style)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return DataColumn.Caption
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return DataColumn.Col.Visible
            End Get
            Set(value As Boolean)
                DataColumn.Col.Visible = value : DataColumn.Grid.Extend()
            End Set
        End Property

        ' A column that fills the rest of the grid has its own width in its Tag.
        Public Property Width As Integer
            Get
                Return If(DataColumn.Col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill, CInt(DataColumn.Col.Tag), DataColumn.Col.Width)
            End Get
            Set(value As Integer)
                If DataColumn.Col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Then DataColumn.Col.Tag = value Else DataColumn.Col.Width = value
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return DataColumn.Col.ReadOnly
            End Get
            Set(value As Boolean)
                DataColumn.Col.ReadOnly = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

End Namespace
