' Stand-in for DevExpress.XtraScheduler's data side: the storage of resources and appointments with its events, the enums and event arguments of the scheduler.

Namespace XtraScheduler

    Public Enum FirstDayOfWeek
        SystemDefault
        Sunday
        Monday
        Tuesday
        Wednesday
        Thursday
        Friday
        Saturday
    End Enum

    ''' <summary>
    ''' Only the seven single days are defined here. The library also names combined values such as
    ''' WorkDays and EveryDay.
    ''' </summary>
    <Flags>
    Public Enum WeekDays
        Sunday = 1
        Monday = 2
        Tuesday = 4
        Wednesday = 8
        Thursday = 16
        Friday = 32
        Saturday = 64
    End Enum

    Public Enum NavigationButtonVisibility
        Auto
        Always
        Never
    End Enum

    ''' <summary>
    ''' Only Resource is defined here. The library also offers None and Date grouping.
    ''' </summary>
    Public Enum SchedulerGroupType
        Resource
    End Enum

    ''' <summary>
    ''' Only Normal is defined here, so the recurring patterns and occurrences of the library's
    ''' AppointmentType cannot be represented.
    ''' </summary>
    Public Enum AppointmentType
        Normal
    End Enum

    Public Enum SchedulerMenuItemId
        NewAppointment
        NewAllDayEvent
        NewRecurringAppointment
        NewRecurringEvent
        GotoToday
        GotoDate
        AppointmentDragCancel
    End Enum

    Public Interface IIdProvider
        Sub SetId(id As Object)
    End Interface

    ''' <summary>The ResourceId of an appointment that belongs to no resource.</summary>
    Public NotInheritable Class EmptyResourceId
        Public Shared ReadOnly Id As Object = New EmptyResourceId()
        Private Sub New()
        End Sub
        Public Overrides Function ToString() As String
            Return "(Any)"
        End Function
    End Class

    Public Class Resource
        Public Sub New(id As Object, caption As String)
            Me.Id = id
            Me.Caption = caption
        End Sub
        Public ReadOnly Property Id As Object
        Public Property Caption As String
    End Class

    Public Class Appointment
        Implements IIdProvider
        Private _Start As Date
        Public Sub New(type As AppointmentType)
            Me.Type = type
        End Sub
        Public ReadOnly Property Id As Object
        Public ReadOnly Property Type As AppointmentType
        ''' <summary>Moving the start keeps the duration.</summary>
        Public Property Start As Date
            Get
                Return _Start
            End Get
            Set(value As Date)
                Dim duration As TimeSpan = [End] - _Start
                _Start = value
                [End] = value + duration
            End Set
        End Property
        Public Property [End] As Date
        Public Property Subject As String
        Public Property Description As String
        Public Property Location As String
        Public Property ResourceId As Object = EmptyResourceId.Id
        Public Property LabelKey As Object
        Public Property StatusKey As Object
        Private Sub SetId(id As Object) Implements IIdProvider.SetId
            _Id = id
        End Sub
    End Class

    Public Class TimeRuler
    End Class

    Public Class TimeOfDayInterval
        Public Sub New(start As TimeSpan, [end] As TimeSpan)
            Me.Start = start
            Me.End = [end]
        End Sub
        Public ReadOnly Property Start As TimeSpan
        Public ReadOnly Property [End] As TimeSpan
    End Class

    ''' <summary>
    ''' These arguments carry no objects, whereas the library's list the appointments that were
    ''' inserted, changed or deleted.
    ''' </summary>
    Public Class PersistentObjectsEventArgs
        Inherits EventArgs
    End Class

    Public Class PersistentObjectCancelEventArgs
        Inherits CancelEventArgs
        Public Sub New(obj As Object)
            Me.Object = obj
        End Sub
        Public ReadOnly Property [Object] As Object
    End Class

    Public Delegate Sub PersistentObjectsEventHandler(sender As Object, e As PersistentObjectsEventArgs)

    ''' <summary>A list of the storage that tells its storage of every insert, replace and removal.</summary>
    Public Class PersistentObjectCollection(Of T)
        Inherits Collection(Of T)
        Private ReadOnly changed As Action(Of String)
        Friend Sub New(changed As Action(Of String))
            Me.changed = changed
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            changed("Inserted")
        End Sub
        ''' <summary>
        ''' AppointmentsChanged comes only from replacing an item in the list. Editing a stored
        ''' appointment's Start, Subject or any other property raises nothing here, unlike the
        ''' library's storage, so a scheduler is not refreshed by such edits.
        ''' </summary>
        Protected Overrides Sub SetItem(index As Integer, item As T)
            MyBase.SetItem(index, item)
            changed("Changed")
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            changed("Deleted")
        End Sub
        Protected Overrides Sub ClearItems()
            Dim had As Boolean = Count > 0
            MyBase.ClearItems()
            If had Then changed("Deleted")
        End Sub
    End Class

    ''' <summary>Keeps the resources and appointments that a scheduler shows, and raises an event for each change.</summary>
    Public Class SchedulerStorage
        Inherits Component
        Implements ISupportInitialize
        Public Event AppointmentsInserted As PersistentObjectsEventHandler
        Public Event AppointmentsChanged As PersistentObjectsEventHandler
        Public Event AppointmentsDeleted As PersistentObjectsEventHandler
        Public Event ResourcesChanged As EventHandler
        Public Event FilterResource(sender As Object, e As PersistentObjectCancelEventArgs)
        Public ReadOnly Property Resources As PersistentObjectCollection(Of Resource)
        Public ReadOnly Property Appointments As PersistentObjectCollection(Of Appointment)

        Public Sub New()
            Resources = New PersistentObjectCollection(Of Resource)(Sub(kind) RaiseEvent ResourcesChanged(Me, EventArgs.Empty))
            Appointments = New PersistentObjectCollection(Of Appointment)(AddressOf OnAppointments)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Public Function CreateResource(id As Object, caption As String) As Resource
            Return New Resource(id, caption)
        End Function

        Public Function CreateAppointment(type As AppointmentType) As Appointment
            Return New Appointment(type)
        End Function

        ''' <summary>True when the resource is to be shown: FilterResource handlers may cancel it.</summary>
        Friend Function IsResourceVisible(res As Resource) As Boolean
            Dim e As New PersistentObjectCancelEventArgs(res)
            RaiseEvent FilterResource(Me, e)
            Return Not e.Cancel
        End Function

        Private Sub OnAppointments(kind As String)
            Dim e As New PersistentObjectsEventArgs
            Select Case kind
                Case "Inserted" : RaiseEvent AppointmentsInserted(Me, e)
                Case "Changed" : RaiseEvent AppointmentsChanged(Me, e)
                Case Else : RaiseEvent AppointmentsDeleted(Me, e)
            End Select
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AppointmentFormEventArgs
        Inherits EventArgs
        Public Sub New(apt As Appointment, openRecurrenceForm As Boolean)
            Appointment = apt
            Me.OpenRecurrenceForm = openRecurrenceForm
        End Sub
        Public ReadOnly Property Appointment As Appointment
        Public ReadOnly Property OpenRecurrenceForm As Boolean
        Public Property Handled As Boolean
    End Class

    Public Class SchedulerMenuItem
        Public Sub New(id As SchedulerMenuItemId, caption As String)
            Me.Id = id
            Me.Caption = caption
        End Sub
        Public ReadOnly Property Id As SchedulerMenuItemId
        Public Property Caption As String
    End Class

    Public Class SchedulerPopupMenu
        Public ReadOnly Property Items As New List(Of SchedulerMenuItem)
        Public Function GetMenuItemById(id As SchedulerMenuItemId) As SchedulerMenuItem
            Return Items.Find(Function(i) i.Id = id)
        End Function
        Public Sub RemoveMenuItem(id As SchedulerMenuItemId)
            Items.RemoveAll(Function(i) i.Id = id)
        End Sub
    End Class

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public Sub New(menu As SchedulerPopupMenu)
            Me.Menu = menu
        End Sub
        Public ReadOnly Property Menu As SchedulerPopupMenu
    End Class

End Namespace
