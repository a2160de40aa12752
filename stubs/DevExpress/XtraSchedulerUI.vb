' Stand-in for DevExpress.XtraScheduler.UI: the scheduler's ribbon items, pages and groups, and the bar controller that links them to a scheduler, as plain components.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Namespace XtraScheduler.UI

    Public Class NewAppointmentItem
        Inherits BarItem
    End Class
    Public Class NewRecurringAppointmentItem
        Inherits BarItem
    End Class
    Public Class NavigateViewBackwardItem
        Inherits BarItem
    End Class
    Public Class NavigateViewForwardItem
        Inherits BarItem
    End Class
    Public Class GotoTodayItem
        Inherits BarItem
    End Class
    Public Class ViewZoomInItem
        Inherits BarItem
    End Class
    Public Class ViewZoomOutItem
        Inherits BarItem
    End Class
    Public Class SwitchToDayViewItem
        Inherits BarItem
    End Class
    Public Class SwitchToWorkWeekViewItem
        Inherits BarItem
    End Class
    Public Class SwitchToWeekViewItem
        Inherits BarItem
    End Class
    Public Class SwitchToFullWeekViewItem
        Inherits BarItem
    End Class
    Public Class SwitchToMonthViewItem
        Inherits BarItem
    End Class
    Public Class SwitchToTimelineViewItem
        Inherits BarItem
    End Class
    Public Class SwitchToGanttViewItem
        Inherits BarItem
    End Class
    Public Class SwitchToAgendaViewItem
        Inherits BarItem
    End Class
    Public Class GroupByNoneItem
        Inherits BarItem
    End Class
    Public Class GroupByDateItem
        Inherits BarItem
    End Class
    Public Class GroupByResourceItem
        Inherits BarItem
    End Class

    Public Class HomeRibbonPage
        Inherits RibbonPage
    End Class
    Public Class AppointmentRibbonPage
        Inherits RibbonPage
    End Class

    Public Class AppointmentRibbonPageGroup
        Inherits RibbonPageGroup
    End Class
    Public Class NavigatorRibbonPageGroup
        Inherits RibbonPageGroup
    End Class
    Public Class ArrangeRibbonPageGroup
        Inherits RibbonPageGroup
    End Class
    Public Class GroupByRibbonPageGroup
        Inherits RibbonPageGroup
    End Class
    Public Class OptionsRibbonPageGroup
        Inherits RibbonPageGroup
    End Class
    Public Class ActionsRibbonPageGroup
        Inherits RibbonPageGroup
    End Class

    ''' <summary>
    ''' Only holds its items and control: the items are empty BarItem subclasses and EndInit does
    ''' nothing, so no button acts on the scheduler, unlike the DevExpress controller, which binds
    ''' each item to a scheduler command.
    ''' </summary>
    Public Class SchedulerBarController
        Inherits Component
        Implements ISupportInitialize
        Public ReadOnly Property BarItems As New List(Of BarItem)
        Public Property Control As SchedulerControl
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
