' Stands in for ComponentOne's C1.Win.C1Schedule and C1.C1Schedule: a list of the day's, week's or month's appointments from a bound table.
Imports System.Globalization
Imports CS = C1.C1Schedule

Namespace Global.C1.C1Schedule

    Public Class Appointment
        Friend Store As Global.C1.Win.C1Schedule.C1Schedule.AppointmentStore, Row As DataRow
        Friend Property [End] As Date
        Friend Property Subject As String
        Friend Property Body As String
        Friend Property Location As String
        Public Property Key As Object()
        Public Property Start As Date

        Public Sub Delete()
            Store.Appointments.Remove(Me)
        End Sub
    End Class

    Public Class CancelAppointmentEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Appointment As Appointment

        Public Sub New(a As Appointment)
            Appointment = a
        End Sub
    End Class

End Namespace

Namespace Global.C1.C1Schedule.Printing

    Public Enum PrintContextType
        DateRange
        Appointment
    End Enum

    Public Class PrintStyle
        Public Property Description As String
        Public Property PreviewImage As Image
        Public Property StyleName As String
        Public Property StyleSource As String
        Public Property Context As PrintContextType
    End Class

End Namespace

Namespace Global.C1.Win.C1Schedule

    Public Enum ScheduleViewEnum
        DayView
        WeekView
        MonthView
    End Enum

    <Flags>
    Public Enum EditOptions
        None = 0
        AllowAdd = 1
        AllowDelete = 2
    End Enum

    Public Class BeforeContextMenuShowEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class C1Schedule
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _list As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
        Private ReadOnly _head As New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft}
        Private _date As Date = Today, _view As ScheduleViewEnum
        Public ReadOnly Property DataStorage As Storages
        Public ReadOnly Property CalendarInfo As New CalendarSettings
        Public ReadOnly Property PrintInfo As New PrintSettings
        Public Property GroupPageSize As Integer
        Public Property EditOptions As EditOptions = EditOptions.AllowAdd Or EditOptions.AllowDelete
        Public Shadows Property ContextMenuStrip As New ContextMenuStrip
        Public Event BeforeAppointmentCreate As CancelEventHandler
        Public Event BeforeAppointmentShow As EventHandler(Of CS.CancelAppointmentEventArgs)
        Public Event BeforeAppointmentDelete As EventHandler(Of CS.CancelAppointmentEventArgs)
        Public Event BeforeContextMenuShow As EventHandler(Of BeforeContextMenuShowEventArgs)

        Public Sub New()
            DataStorage = New Storages(Me)
            Controls.Add(_list) : Controls.Add(_head)
            For Each h In {"Start", "End", "Subject", "Location"}
                _list.Columns.Add(h, If(h = "Subject", 240, 120))
            Next
            ContextMenuStrip.Items.Add("New appointment", Nothing, Sub(s, e) CreateAppointment())
            ContextMenuStrip.Items.Add("Open", Nothing, Sub(s, e) ShowAppointment(Selected()))
            ContextMenuStrip.Items.Add("Delete", Nothing, Sub(s, e) DeleteAppointment(Selected()))
            AddHandler _list.DoubleClick, Sub(s, e) ShowAppointment(Selected())
            AddHandler _head.DoubleClick, Sub(s, e) CreateAppointment()
            AddHandler _list.KeyDown, Sub(s, e) If e.KeyCode = Keys.Delete Then DeleteAppointment(Selected())
            AddHandler _list.MouseUp,
                Sub(s, e)
                    If e.Button <> MouseButtons.Right Then Return
                    Dim a As New BeforeContextMenuShowEventArgs
                    RaiseEvent BeforeContextMenuShow(Me, a)
                    If Not a.Cancel AndAlso ContextMenuStrip IsNot Nothing AndAlso ContextMenuStrip.Items.Count > 0 Then ContextMenuStrip.Show(_list, e.Location)
                End Sub
            ShowPeriod()
        End Sub

        Public Property ViewType As ScheduleViewEnum
            Get
                Return _view
            End Get
            Set(value As ScheduleViewEnum)
                _view = value : ShowPeriod()
            End Set
        End Property

        Public Property CurrentDate As Date
            Get
                Return _date
            End Get
            Set(value As Date)
                GoToDate(value)
            End Set
        End Property

        Public Sub GoToDate(d As Date)
            _date = d.Date : ShowPeriod()
        End Sub

        Public ReadOnly Property SelectedAppointments As List(Of CS.Appointment)
            Get
                Return (From i As ListViewItem In _list.SelectedItems Select CType(i.Tag, CS.Appointment)).ToList()
            End Get
        End Property

        Private Function Selected() As CS.Appointment
            Return SelectedAppointments.FirstOrDefault()
        End Function

        Private Sub CreateAppointment()
            Dim e As New CancelEventArgs
            RaiseEvent BeforeAppointmentCreate(Me, e)
            ' The appointment is added at once, at the day's start time and one time-scale step
            ' long, whereas ComponentOne's C1Schedule first opens its appointment dialog for the
            ' new item.
            If Not e.Cancel AndAlso EditOptions.HasFlag(EditOptions.AllowAdd) Then DataStorage.AppointmentStorage.Appointments.Add(_date + CalendarInfo.StartDayTime, CalendarInfo.TimeScale)
        End Sub

        ' Without an editor of its own, an appointment that is not taken over is shown read-only.
        Private Sub ShowAppointment(a As CS.Appointment)
            If a Is Nothing Then Return
            Dim e As New CS.CancelAppointmentEventArgs(a)
            RaiseEvent BeforeAppointmentShow(Me, e)
            ' Where this shows a message box, ComponentOne's C1Schedule opens its appointment
            ' editing dialog.
            If Not e.Cancel Then MessageBox.Show(FindForm(), $"{Stamp(a.Start)} - {Stamp(a.End)}{vbCrLf}{a.Location}{vbCrLf}{vbCrLf}{a.Body}", a.Subject)
        End Sub

        Private Sub DeleteAppointment(a As CS.Appointment)
            If a Is Nothing Then Return
            Dim e As New CS.CancelAppointmentEventArgs(a)
            RaiseEvent BeforeAppointmentDelete(Me, e)
            If Not e.Cancel AndAlso EditOptions.HasFlag(EditOptions.AllowDelete) Then a.Delete()
        End Sub

        Private Function Stamp(d As Date) As String
            Return d.ToString(CalendarInfo.DateFormatString, CalendarInfo.CultureInfo) & d.ToString(" HH:mm")
        End Function

        ' Lists the appointments that overlap the day, week or month of the current date.
        Friend Sub ShowPeriod()
            Dim first = _date, last = _date.AddDays(1)
            If _view = ScheduleViewEnum.WeekView Then first = _date.AddDays(-((7 + _date.DayOfWeek - CalendarInfo.WeekStart) Mod 7)) : last = first.AddDays(7)
            If _view = ScheduleViewEnum.MonthView Then first = _date.AddDays(1 - _date.Day) : last = first.AddMonths(1)
            Dim fmt = Function(d As Date) d.ToString(CalendarInfo.DateFormatString, CalendarInfo.CultureInfo)
            _head.Text = fmt(first) & If(last = first.AddDays(1), "", " - " & fmt(last.AddDays(-1)))
            _list.BeginUpdate()
            _list.Items.Clear()
            For Each a In DataStorage.AppointmentStorage.Appointments.OrderBy(Function(x) x.Start)
                If a.Start >= last OrElse (a.End <= first AndAlso a.Start < first) Then Continue For
                _list.Items.Add(New ListViewItem({Stamp(a.Start), Stamp(a.End), a.Subject, a.Location}) With {.Tag = a})
            Next
            _list.EndUpdate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Class CalendarSettings
            Public Property CultureInfo As CultureInfo = CultureInfo.CurrentCulture
            Public Property DateFormatString As String = "d"
            Public Property StartDayTime As TimeSpan = TimeSpan.FromHours(8)
            Public Property EndDayTime As TimeSpan = TimeSpan.FromHours(17)
            Public Property TimeScale As TimeSpan = TimeSpan.FromMinutes(30)
            Public Property FirstDate As Date
            Public Property LastDate As Date
            Public Property WeekStart As DayOfWeek
            Public ReadOnly Property WorkDays As New List(Of DayOfWeek)
        End Class

        Public Class PrintSettings
            Public ReadOnly Property PrintStyles As New List(Of CS.Printing.PrintStyle)
        End Class

        Public Class Storage
            Implements ISupportInitialize
            Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            End Sub
            Public Sub EndInit() Implements ISupportInitialize.EndInit
            End Sub
        End Class

        Public Class Storages
            Public ReadOnly Property AppointmentStorage As AppointmentStore
            Public ReadOnly Property CategoryStorage As New Storage
            Public ReadOnly Property ContactStorage As New Storage
            Public ReadOnly Property LabelStorage As New Storage
            Public ReadOnly Property OwnerStorage As New Storage
            Public ReadOnly Property ResourceStorage As New Storage
            Public ReadOnly Property StatusStorage As New Storage

            Friend Sub New(s As C1Schedule)
                AppointmentStorage = New AppointmentStore(s)
            End Sub
        End Class

        Public Class Mapping
            Public Property MappingName As String = ""
        End Class

        Public Class MappingSet
            Public ReadOnly Property IdMapping As New Mapping
            Public ReadOnly Property Start As New Mapping
            Public ReadOnly Property [End] As New Mapping
            Public ReadOnly Property Subject As New Mapping
            Public ReadOnly Property Body As New Mapping
            Public ReadOnly Property Location As New Mapping
        End Class

        Public Class AppointmentStore
            Inherits Storage
            Friend ReadOnly Owner As C1Schedule
            Private _src As Object
            Public ReadOnly Property Mappings As New MappingSet
            Public ReadOnly Property Appointments As AppointmentList

            Friend Sub New(s As C1Schedule)
                Owner = s : Appointments = New AppointmentList(Me)
            End Sub

            ' Reads one appointment per row of a DataTable through the mappings.
            Public Property DataSource As Object
                Get
                    Return _src
                End Get
                Set(value As Object)
                    _src = value
                    Appointments.Clear()
                    ' Only a DataTable is read. Any other source, such as a DataSet or
                    ' BindingSource, leaves the list empty, while ComponentOne's storage binds to
                    ' those as well.
                    Dim t = TryCast(value, DataTable)
                    If t IsNot Nothing Then
                        For Each r As DataRow In t.Rows
                            If r.RowState = DataRowState.Deleted Then Continue For
                            Dim a As New CS.Appointment With {.Store = Me, .Row = r, .Key = {Field(r, Mappings.IdMapping)},
                                .Subject = Convert.ToString(Field(r, Mappings.Subject)), .Body = Convert.ToString(Field(r, Mappings.Body)),
                                .Location = Convert.ToString(Field(r, Mappings.Location))}
                            Dim s = Field(r, Mappings.Start), e = Field(r, Mappings.End)
                            If TypeOf s Is Date Then a.Start = CDate(s)
                            a.End = If(TypeOf e Is Date, CDate(e), a.Start)
                            Appointments.Add(a)
                        Next
                    End If
                    Owner.ShowPeriod()
                End Set
            End Property

            Friend Function Table() As DataTable
                Return TryCast(_src, DataTable)
            End Function

            Private Shared Function Field(r As DataRow, m As Mapping) As Object
                Return If(r.Table.Columns.Contains(m.MappingName), r(m.MappingName), Nothing)
            End Function
        End Class

        Public Class AppointmentList
            Inherits List(Of CS.Appointment)
            Private ReadOnly _store As AppointmentStore

            Friend Sub New(s As AppointmentStore)
                _store = s
            End Sub

            ' A new appointment, also added as a row of the bound table.
            Public Overloads Function Add(start As Date, duration As TimeSpan) As CS.Appointment
                Dim a As New CS.Appointment With {.Store = _store, .Start = start, .End = start + duration, .Key = {Nothing}}
                Dim t = _store.Table(), m = _store.Mappings
                If t IsNot Nothing Then
                    a.Row = t.NewRow()
                    If t.Columns.Contains(m.Start.MappingName) Then a.Row(m.Start.MappingName) = a.Start
                    If t.Columns.Contains(m.End.MappingName) Then a.Row(m.End.MappingName) = a.End
                    Dim id = If(t.Columns.Contains(m.IdMapping.MappingName), t.Columns(m.IdMapping.MappingName), Nothing)
                    If id IsNot Nothing AndAlso id.DataType Is GetType(Guid) Then a.Row(id) = Guid.NewGuid()
                    If id IsNot Nothing AndAlso id.DataType Is GetType(String) Then a.Row(id) = Guid.NewGuid().ToString()
                    t.Rows.Add(a.Row)
                    If id IsNot Nothing Then a.Key = {a.Row(id)}
                End If
                Add(a)
                _store.Owner.ShowPeriod()
                Return a
            End Function

            Public Overloads Function Remove(a As CS.Appointment) As Boolean
                If a.Row IsNot Nothing AndAlso a.Row.RowState <> DataRowState.Detached AndAlso a.Row.RowState <> DataRowState.Deleted Then a.Row.Delete()
                Remove = MyBase.Remove(a)
                _store.Owner.ShowPeriod()
            End Function
        End Class
    End Class

End Namespace
