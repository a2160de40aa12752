' Shows caller-supplied resources and appointments in a DevExpress scheduler and passes all
' editing back to the host through events. The constructor keeps the two lists and sets up the
' view. Load then calls SMA, which rebuilds the scheduler storage from those lists. When the user
' opens an appointment form, the edit handler builds a Z_Appointment, raises one of the two
' events, and calls SMA again only if a handler sets IS_Save. SMA reads the same list references
' each time, so changes a handler makes to those lists show up after that rebuild.
Imports DevExpress.XtraScheduler
Public Class frm_Scheduler
  Public Structure Z_Resource
    Public ID As Long
    Public Name As String
    Public Sub New(ByVal ID As Long, ByVal Name As String)
      Me.ID = ID
      Me.Name = Name
    End Sub
  End Structure
  Public Structure Z_Appointment
    Public ID As Long
    Public Start As Date
    ''' <summary>
    ''' The field name is bracketed because End is a keyword.
    ''' </summary>
    Public [END] As Date
    Public Subject As String
    Public Description As String
    Public Location As String
    Public ResourceId As Long
    Public LabelKey As Long
    Public StatusKey As Long
  End Structure

  Private Sub frm_Scheduler_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    SMA()
  End Sub
  ''' <summary>
  ''' IS_Save is passed ByRef and starts False, so handlers report a save by setting it to True.
  ''' </summary>
  Public Event Z_Jop_Click(ByVal Sender As Object, ByVal _Appointment As Z_Appointment, ByRef IS_Save As Boolean)
  Public Event Z_Notes_Click(ByVal Sender As Object, ByVal _Appointment As Z_Appointment, ByRef IS_Save As Boolean)
  ''' <summary>
  ''' The lists are kept by reference, not copied, and SMA reads them again on every rebuild.
  ''' </summary>
  Public _Resources As List(Of Z_Resource)
  Public _Appointments As List(Of Z_Appointment)
  ''' <summary>
  ''' An omitted Start_Date is Nothing, which equals Date.MinValue, and is replaced with Now.
  ''' </summary>
  Public Sub New(ByVal _Resources As List(Of Z_Resource), ByVal _Appointments As List(Of Z_Appointment), Optional ByVal Start_Date As Date = Nothing)
    Me._Resources = _Resources
    Me._Appointments = _Appointments
    InitializeComponent()

    ' All three storage change events go to a handler that does nothing.
    AddHandler SchedulerStorage1.AppointmentsChanged, AddressOf OnAppointmentChangedInsertedDeleted
    AddHandler SchedulerStorage1.AppointmentsInserted, AddressOf OnAppointmentChangedInsertedDeleted
    AddHandler SchedulerStorage1.AppointmentsDeleted, AddressOf OnAppointmentChangedInsertedDeleted
    If Start_Date = Nothing Then Start_Date = Now
    SchedulerControl1.Start = Start_Date
    SchedulerControl1.OptionsView.FirstDayOfWeek = FirstDayOfWeek.Saturday
    SchedulerControl1.OptionsView.EnableAnimation = True
    SchedulerControl1.OptionsView.ShowOnlyResourceAppointments = True
    SchedulerControl1.OptionsView.NavigationButtons.Visibility = NavigationButtonVisibility.Never

    SchedulerControl1.DayView.TimeScale = New TimeSpan(10, 0, 0) ' set the time scale to 10 hours
    SchedulerControl1.DayView.WorkTime = New TimeOfDayInterval(New TimeSpan(7, 0, 0), New TimeSpan(24, 0, 0)) ' set work time from 7am to midnight
    SchedulerControl1.DayView.ShowWorkTimeOnly = True ' hide non-work hours
    SchedulerControl1.DayView.TimeIndicatorDisplayOptions.ShowOverAppointment = True ' display the indicator over the appointments
    ' set work week days to Saturday - Thursday
    SchedulerControl1.WorkDays.BeginUpdate()
    SchedulerControl1.WorkDays.Clear()
    SchedulerControl1.WorkDays.Add(WeekDays.Saturday Or WeekDays.Sunday _
       Or WeekDays.Monday Or WeekDays.Tuesday Or WeekDays.Wednesday Or WeekDays.Thursday)
    SchedulerControl1.WorkDays.EndUpdate()

    ' configure SchedulerControl to display a calendar for each resource within one page
    ' (remove line below if you would like to display events from all calendars)
    SchedulerControl1.GroupType = SchedulerGroupType.Resource
  End Sub
  Public Function CreateResource(ByVal X_Resources As Z_Resource) As Resource
    ' The storage resource takes the caller's ID, so an appointment whose ResourceId equals that
    ' ID is shown under this resource.
    Dim resource As Resource = SchedulerStorage1.CreateResource(X_Resources.ID, X_Resources.Name)
    Return resource
  End Function
  Public Function CreateAppointment(ByVal X_Appointment As Z_Appointment) As Appointment
    Dim apt As Appointment = SchedulerStorage1.CreateAppointment(AppointmentType.Normal)
    ' SetId keeps the caller's ID on the storage appointment, so the edit handler can read it back
    ' from e.Appointment.Id.
    CType(apt, IIdProvider).SetId(X_Appointment.ID)
    apt.Start = X_Appointment.Start
    ' An unset END (Date.MinValue) leaves the end time that storage assigned.
    If X_Appointment.[END] <> Nothing Then apt.End = X_Appointment.[END]
    apt.Subject = X_Appointment.Subject
    apt.Description = X_Appointment.Description
    apt.Location = X_Appointment.Location
    apt.ResourceId = X_Appointment.ResourceId
    apt.LabelKey = X_Appointment.LabelKey
    apt.StatusKey = X_Appointment.StatusKey
    Return apt
  End Function
  Public Sub SMA()
    ' Both collections are cleared first, so repeated calls replace the contents instead of
    ' duplicating them. A Nothing list leaves its collection empty.
    Me.SchedulerStorage1.Resources.Clear()
    Me.SchedulerStorage1.Appointments.Clear()
    If Me._Resources IsNot Nothing Then
      For index As Integer = 0 To Me._Resources.Count - 1
        SchedulerStorage1.Resources.Add(CreateResource(Me._Resources(index)))
      Next
    End If
    If Me._Appointments IsNot Nothing Then
      For index As Integer = 0 To Me._Appointments.Count - 1
        SchedulerStorage1.Appointments.Add(CreateAppointment(Me._Appointments(index)))
      Next
    End If
  End Sub
  Private Sub OnAppointmentChangedInsertedDeleted(ByVal sender As Object, ByVal e As PersistentObjectsEventArgs)
  End Sub
  ''' <summary>
  ''' Three menu entries are removed, and four are relabelled with the captions below if they are
  ''' present.
  ''' </summary>
  Private Sub schedulerControl1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraScheduler.PopupMenuShowingEventArgs) Handles SchedulerControl1.PopupMenuShowing
    e.Menu.RemoveMenuItem(SchedulerMenuItemId.NewRecurringEvent)
    e.Menu.RemoveMenuItem(SchedulerMenuItemId.NewAllDayEvent)
    e.Menu.RemoveMenuItem(SchedulerMenuItemId.AppointmentDragCancel)
    Dim _MenuItem As SchedulerMenuItem
    _MenuItem = e.Menu.GetMenuItemById(SchedulerMenuItemId.NewAppointment)
    If _MenuItem IsNot Nothing Then _MenuItem.Caption = "وظیفه کاری جدید"
    _MenuItem = e.Menu.GetMenuItemById(SchedulerMenuItemId.NewRecurringAppointment)
    If _MenuItem IsNot Nothing Then _MenuItem.Caption = "ثبت یادداشت"
    _MenuItem = e.Menu.GetMenuItemById(SchedulerMenuItemId.GotoToday)
    If _MenuItem IsNot Nothing Then _MenuItem.Caption = "برو به امروز"
    _MenuItem = e.Menu.GetMenuItemById(SchedulerMenuItemId.GotoDate)
    If _MenuItem IsNot Nothing Then _MenuItem.Caption = "برو به روز ..."
  End Sub
  Private Sub SchedulerControl1_EditAppointmentFormShowing(ByVal sender As Object, ByVal e As DevExpress.XtraScheduler.AppointmentFormEventArgs) Handles SchedulerControl1.EditAppointmentFormShowing
    Dim T_Appointment As New Z_Appointment
    T_Appointment.ID = e.Appointment.Id
    ' For an appointment with no resource, ResourceId stays at its default of 0.
    If e.Appointment.ResourceId.Equals(DevExpress.XtraScheduler.EmptyResourceId.Id) Then
    Else
      T_Appointment.ResourceId = e.Appointment.ResourceId
    End If
    T_Appointment.Start = e.Appointment.Start
    Dim IS_Save As Boolean
    ' The recurring-appointment menu item is relabelled above, so opening the recurrence form
    ' raises the notes event instead of the job event.
    If Not e.OpenRecurrenceForm Then
      RaiseEvent Z_Jop_Click(Me, T_Appointment, IS_Save)
    Else
      RaiseEvent Z_Notes_Click(Me, T_Appointment, IS_Save)
    End If
    If IS_Save Then
      SMA()
    End If
    ' Setting Handled suppresses the built-in edit form, so every edit goes through the two
    ' events.
    e.Handled = True
  End Sub

  ''' <summary>
  ''' The handler leaves e.Cancel unchanged, so no resource is filtered out.
  ''' </summary>
  Private Sub SchedulerStorage1_FilterResource(ByVal sender As Object, ByVal e As PersistentObjectCancelEventArgs) Handles SchedulerStorage1.FilterResource
  End Sub
End Class
