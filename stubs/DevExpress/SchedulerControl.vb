' Stand-in for DevExpress.XtraScheduler.SchedulerControl and its options: a list of the storage's appointments from the start date, grouped by resource, that opens an appointment on double click or Enter and builds its context menu through PopupMenuShowing.

Namespace XtraScheduler

    Public Class TimeIndicatorDisplayOptions
        Public Property ShowOverAppointment As Boolean
    End Class

    ''' <summary>
    ''' Of these settings, the stub reads only TimeScale, and only as the length of a new timed
    ''' appointment. WorkTime, ShowWorkTimeOnly, Enabled, TimeRulers and the time indicator change
    ''' nothing here, unlike the library's day view, which draws by them.
    ''' </summary>
    Public Class DayView
        Public ReadOnly Property TimeRulers As New List(Of TimeRuler)
        Public Property Enabled As Boolean = True
        Public Property TimeScale As TimeSpan = TimeSpan.FromMinutes(30)
        Public Property WorkTime As New TimeOfDayInterval(TimeSpan.FromHours(8), TimeSpan.FromHours(17))
        Public Property ShowWorkTimeOnly As Boolean
        Public ReadOnly Property TimeIndicatorDisplayOptions As New TimeIndicatorDisplayOptions
    End Class

    Public Class WorkWeekView
        Inherits DayView
    End Class

    Public Class FullWeekView
        Inherits DayView
    End Class

    Public Class SchedulerViewRepository
        Public ReadOnly Property DayView As New DayView
        Public ReadOnly Property WorkWeekView As New WorkWeekView
        Public ReadOnly Property FullWeekView As New FullWeekView
    End Class

    Public Class NavigationButtonOptions
        Public Property Visibility As NavigationButtonVisibility
    End Class

    Public Class SchedulerOptionsView
        ''' <summary>
        ''' FirstDayOfWeek, EnableAnimation and NavigationButtons are stored but never read by this
        ''' stub, whereas the library's views use them.
        ''' </summary>
        Public Property FirstDayOfWeek As FirstDayOfWeek
        Public Property EnableAnimation As Boolean
        ''' <summary>The stand-in always leaves out appointments whose ResourceId names no shown resource, as frm_Scheduler sets it.</summary>
        Public Property ShowOnlyResourceAppointments As Boolean
        Public ReadOnly Property NavigationButtons As New NavigationButtonOptions
    End Class

    Public Class WorkDaysCollection
        Inherits List(Of WeekDays)
        ''' <summary>
        ''' Both methods are empty, and this List raises no change notices to hold back, so the work
        ''' days change nothing shown here.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub
        Public Sub EndUpdate()
        End Sub
    End Class

    Public Delegate Sub AppointmentFormEventHandler(sender As Object, e As AppointmentFormEventArgs)
    Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)

    Public Class SchedulerControl
        Inherits Control
        Implements ISupportInitialize
        Public Event EditAppointmentFormShowing As AppointmentFormEventHandler
        Public Event PopupMenuShowing As PopupMenuShowingEventHandler
        Public ReadOnly Property Views As New SchedulerViewRepository
        Public ReadOnly Property OptionsView As New SchedulerOptionsView
        Public ReadOnly Property WorkDays As New WorkDaysCollection
        Public Property MenuManager As Object
        ''' <summary>
        ''' The stub shows appointments as rows of this list, not as the library's calendar grid of
        ''' days and time slots.
        ''' </summary>
        Private WithEvents AppointmentList As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False, .MultiSelect = False}
        Private WithEvents PopupMenu As New ContextMenuStrip
        Private _DataStorage As SchedulerStorage
        Private _Start As Date = Today
        Private initializing As Boolean

        Public Sub New()
            For Each header As String In {"Start", "End", "Subject", "Location", "Description"}
                AppointmentList.Columns.Add(header, 130)
            Next
            AppointmentList.ContextMenuStrip = PopupMenu
            ContextMenuStrip = PopupMenu
            Controls.Add(AppointmentList)
        End Sub

        Public ReadOnly Property DayView As DayView
            Get
                Return Views.DayView
            End Get
        End Property

        Public Property DataStorage As SchedulerStorage
            Get
                Return _DataStorage
            End Get
            Set(value As SchedulerStorage)
                If _DataStorage IsNot Nothing Then
                    RemoveHandler _DataStorage.AppointmentsInserted, AddressOf StorageChanged
                    RemoveHandler _DataStorage.AppointmentsChanged, AddressOf StorageChanged
                    RemoveHandler _DataStorage.AppointmentsDeleted, AddressOf StorageChanged
                    RemoveHandler _DataStorage.ResourcesChanged, AddressOf StorageChanged
                End If
                _DataStorage = value
                If value IsNot Nothing Then
                    AddHandler value.AppointmentsInserted, AddressOf StorageChanged
                    AddHandler value.AppointmentsChanged, AddressOf StorageChanged
                    AddHandler value.AppointmentsDeleted, AddressOf StorageChanged
                    AddHandler value.ResourcesChanged, AddressOf StorageChanged
                End If
                RefreshData()
            End Set
        End Property

        ''' <summary>The first date shown: appointments that end before it are left out.</summary>
        Public Property Start As Date
            Get
                Return _Start
            End Get
            Set(value As Date)
                _Start = value
                RefreshData()
            End Set
        End Property

        ''' <summary>The stand-in groups by resource only, as frm_Scheduler sets it.</summary>
        Public Property GroupType As SchedulerGroupType

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            initializing = False
            RefreshData()
        End Sub

        Private Sub StorageChanged(sender As Object, e As EventArgs)
            RefreshData()
        End Sub

        ''' <summary>The resources to show, in storage order, without those a FilterResource handler cancels.</summary>
        Private Function ShownResources() As List(Of Resource)
            Dim shown As New List(Of Resource)
            If _DataStorage Is Nothing Then Return shown
            For Each res As Resource In _DataStorage.Resources
                If _DataStorage.IsResourceVisible(res) Then shown.Add(res)
            Next
            Return shown
        End Function

        ''' <summary>
        ''' Rebuilds the list from the storage: the appointments that end on or after Start, by start time,
        ''' under a header row for each shown resource.
        ''' </summary>
        Public Sub RefreshData()
            If initializing Then Exit Sub
            AppointmentList.BeginUpdate()
            AppointmentList.Items.Clear()
            If _DataStorage IsNot Nothing Then
                Dim resources As List(Of Resource) = ShownResources()
                Dim shown As New List(Of Appointment)
                For Each apt As Appointment In _DataStorage.Appointments
                    If apt.Start < _Start.Date AndAlso apt.End < _Start.Date Then Continue For
                    shown.Add(apt)
                Next
                shown.Sort(Function(a, b) a.Start.CompareTo(b.Start))
                For Each res As Resource In resources
                    AddGroup(res.Caption, res, shown.FindAll(Function(a) Object.Equals(a.ResourceId, res.Id)))
                Next
            End If
            AppointmentList.EndUpdate()
        End Sub

        Private Sub AddGroup(header As String, tag As Object, appointments As List(Of Appointment))
            AppointmentList.Items.Add(New ListViewItem(header) With {.Tag = tag, .BackColor = SystemColors.ControlLight, .Font = New Font(Font, FontStyle.Bold)})
            For Each apt As Appointment In appointments
                AppointmentList.Items.Add(New ListViewItem({apt.Start.ToString("yyyy/MM/dd HH:mm"), apt.End.ToString("yyyy/MM/dd HH:mm"), apt.Subject, apt.Location, apt.Description}) With {.Tag = apt})
            Next
        End Sub

        ''' <summary>The selected appointment, or Nothing when none (or a header row) is selected.</summary>
        Private Function SelectedAppointment() As Appointment
            If AppointmentList.SelectedItems.Count = 0 Then Return Nothing
            Return TryCast(AppointmentList.SelectedItems(0).Tag, Appointment)
        End Function

        ''' <summary>Raises EditAppointmentFormShowing for the appointment; the stand-in has no edit form of its own to open after it.</summary>
        Public Sub ShowEditAppointmentForm(apt As Appointment, Optional openRecurrenceForm As Boolean = False)
            RaiseEvent EditAppointmentFormShowing(Me, New AppointmentFormEventArgs(apt, openRecurrenceForm))
        End Sub

        Private Sub AppointmentList_DoubleClick(sender As Object, e As EventArgs) Handles AppointmentList.DoubleClick
            Dim apt As Appointment = SelectedAppointment()
            If apt IsNot Nothing Then ShowEditAppointmentForm(apt)
        End Sub

        Private Sub AppointmentList_KeyDown(sender As Object, e As KeyEventArgs) Handles AppointmentList.KeyDown
            If e.KeyCode = Keys.Enter Then AppointmentList_DoubleClick(sender, e)
        End Sub

        ''' <summary>Builds the menu's commands, lets PopupMenuShowing change them, and shows what is left.</summary>
        Private Sub PopupMenu_Opening(sender As Object, e As CancelEventArgs) Handles PopupMenu.Opening
            ' The same six commands are built wherever the menu opens: on an appointment, on a
            ' header row or on empty space. The library builds a different menu for an appointment
            ' than for an empty time cell.
            Dim popup As New SchedulerPopupMenu
            popup.Items.Add(New SchedulerMenuItem(SchedulerMenuItemId.NewAppointment, "New Appointment"))
            popup.Items.Add(New SchedulerMenuItem(SchedulerMenuItemId.NewAllDayEvent, "New All Day Event"))
            popup.Items.Add(New SchedulerMenuItem(SchedulerMenuItemId.NewRecurringAppointment, "New Recurring Appointment"))
            popup.Items.Add(New SchedulerMenuItem(SchedulerMenuItemId.NewRecurringEvent, "New Recurring Event"))
            popup.Items.Add(New SchedulerMenuItem(SchedulerMenuItemId.GotoToday, "Go to Today"))
            popup.Items.Add(New SchedulerMenuItem(SchedulerMenuItemId.GotoDate, "Go to Date..."))
            RaiseEvent PopupMenuShowing(Me, New PopupMenuShowingEventArgs(popup))
            PopupMenu.Items.Clear()
            For Each mi As SchedulerMenuItem In popup.Items
                PopupMenu.Items.Add(New ToolStripMenuItem(mi.Caption, Nothing, AddressOf MenuItem_Click) With {.Tag = mi.Id})
            Next
            e.Cancel = PopupMenu.Items.Count = 0
        End Sub

        Private Sub MenuItem_Click(sender As Object, e As EventArgs)
            Select Case CType(CType(sender, ToolStripItem).Tag, SchedulerMenuItemId)
                Case SchedulerMenuItemId.NewAppointment : NewAppointment(False, False)
                Case SchedulerMenuItemId.NewAllDayEvent : NewAppointment(True, False)
                Case SchedulerMenuItemId.NewRecurringAppointment : NewAppointment(False, True)
                Case SchedulerMenuItemId.NewRecurringEvent : NewAppointment(True, True)
                Case SchedulerMenuItemId.GotoToday : Start = Today
                Case SchedulerMenuItemId.GotoDate
                    Using dlg As New Form With {.Text = "Go to Date", .FormBorderStyle = FormBorderStyle.FixedDialog, .ClientSize = New Size(220, 70), .StartPosition = FormStartPosition.CenterParent}
                        Dim picker As New DateTimePicker With {.Value = _Start, .Location = New Point(10, 10), .Width = 200}
                        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(135, 38)}
                        dlg.Controls.AddRange({picker, ok})
                        dlg.AcceptButton = ok
                        If dlg.ShowDialog(Me) = DialogResult.OK Then Start = picker.Value.Date
                    End Using
            End Select
        End Sub

        ''' <summary>
        ''' A new appointment, handed to the edit form: at the selected appointment's start and resource,
        ''' or at Start for the selected resource header, else for the first shown resource.
        ''' </summary>
        Private Sub NewAppointment(allDay As Boolean, recurring As Boolean)
            ' The slot comes from the list's selected row, not from a selected time interval as in
            ' the library.
            If _DataStorage Is Nothing Then Exit Sub
            Dim apt As Appointment = _DataStorage.CreateAppointment(AppointmentType.Normal)
            Dim selected As Object = If(AppointmentList.SelectedItems.Count = 0, Nothing, AppointmentList.SelectedItems(0).Tag)
            Dim resources As List(Of Resource) = ShownResources()
            apt.Start = _Start
            If TypeOf selected Is Appointment Then
                apt.ResourceId = CType(selected, Appointment).ResourceId
                apt.Start = CType(selected, Appointment).Start
            ElseIf TypeOf selected Is Resource Then
                apt.ResourceId = CType(selected, Resource).Id
            ElseIf resources.Count > 0 Then
                apt.ResourceId = resources(0).Id
            End If
            If allDay Then
                apt.Start = apt.Start.Date
                apt.End = apt.Start.AddDays(1)
            Else
                apt.End = apt.Start + DayView.TimeScale
            End If
            ShowEditAppointmentForm(apt, recurring)
        End Sub
    End Class

End Namespace
