Imports DevExpress.XtraScheduler
Imports ERP.Tools
Imports Xunit

<Collection("Forms")>
Public Class ToolsSchedulerTests
    ''' <summary>
    ''' Fixed day shared by all scheduler tests, so appointment times and the expected note start
    ''' can be compared exactly.
    ''' </summary>
    Private Shared ReadOnly Day As New Date(2024, 5, 1)

    Private Shared Function Apt(ID As Long, ResourceId As Long, Start As Date, Subject As String) As frm_Scheduler.Z_Appointment
        ' Every test appointment lasts exactly one hour from its start.
        Return New frm_Scheduler.Z_Appointment With {.ID = ID, .ResourceId = ResourceId, .Start = Start, .END = Start.AddHours(1), .Subject = Subject}
    End Function

    Private Shared Function Resources() As List(Of frm_Scheduler.Z_Resource)
        Return New List(Of frm_Scheduler.Z_Resource) From {New frm_Scheduler.Z_Resource(1, "Ali"), New frm_Scheduler.Z_Resource(2, "Reza")}
    End Function

    Private Shared Function Scheduler(f As frm_Scheduler) As SchedulerControl
        ' Single throws unless the form holds exactly one SchedulerControl directly, so a second
        ' or nested scheduler fails the test here.
        Return f.Controls.OfType(Of SchedulerControl)().Single()
    End Function

    ''' <summary>The shown rows: a resource header by its caption, an appointment by its subject.</summary>
    Private Shared Function Rows(f As frm_Scheduler) As String()
        ' Relies on the scheduler's first child being a ListView whose item tags are either a
        ' Resource or an Appointment; any other tag type makes the cast throw.
        Return CType(Scheduler(f).Controls(0), ListView).Items.Cast(Of ListViewItem)().Select(
            Function(i) If(TypeOf i.Tag Is Resource, CType(i.Tag, Resource).Caption, CType(i.Tag, Appointment).Subject)).ToArray()
    End Function

    Private Shared Function Row(f As frm_Scheduler, Text As String) As ListViewItem
        ' First throws if no row carries that caption or subject, which turns a missing row into a
        ' test failure.
        Return CType(Scheduler(f).Controls(0), ListView).Items.Cast(Of ListViewItem)().First(
            Function(i) If(TypeOf i.Tag Is Resource, CType(i.Tag, Resource).Caption, CType(i.Tag, Appointment).Subject) = Text)
    End Function

    <Fact>
    Public Sub Scheduler_Opening_An_Item_Raises_Z_Jop_Click_And_IS_Save_Reloads()
        ' One appointment on resource 2 at 09:00, so the opened item's ID, resource and start can
        ' each be checked.
        Dim Apts As New List(Of frm_Scheduler.Z_Appointment) From {Apt(10, 2, Day.AddHours(9), "Visit")}
        Dim Got As frm_Scheduler.Z_Appointment
        Using f As New frm_Scheduler(Resources(), Apts, Day)
            ' The handler grows the same list the form was built from and sets IS_Save, so a
            ' reload must pick up the new item.
            AddHandler f.Z_Jop_Click, Sub(sender As Object, a As frm_Scheduler.Z_Appointment, ByRef IS_Save As Boolean)
                                          Got = a
                                          Apts.Add(Apt(20, 1, Day.AddHours(12), "Added"))
                                          IS_Save = True
                                      End Sub
            ' Opening an appointment must not reach the note handler; if it did, this throw would
            ' fail the test.
            AddHandler f.Z_Notes_Click, Sub(sender As Object, a As frm_Scheduler.Z_Appointment, ByRef IS_Save As Boolean) Throw New Exception("not a note")
            f.Show()
            ' Opening the edit form on the "Visit" row is what should raise Z_Jop_Click.
            Scheduler(f).ShowEditAppointmentForm(CType(Row(f, "Visit").Tag, Appointment))
            Assert.Equal(10, Got.ID)
            Assert.Equal(2, Got.ResourceId)
            Assert.Equal(Day.AddHours(9), Got.Start)
            ' Rows are expected grouped by resource: Ali (1) followed by "Added" (resource 1,
            ' 12:00), then Reza (2) followed by "Visit".
            Assert.Equal({"Ali", "Added", "Reza", "Visit"}, Rows(f))
        End Using
    End Sub

    <Fact>
    Public Sub Scheduler_Context_Menu_Keeps_Its_Commands_And_Adds_A_Note()
        Dim Got As frm_Scheduler.Z_Appointment
        Dim Notes As Integer
        ' With no appointments, only the two resource rows are shown.
        Using f As New frm_Scheduler(Resources(), New List(Of frm_Scheduler.Z_Appointment), Day)
            AddHandler f.Z_Notes_Click, Sub(sender As Object, a As frm_Scheduler.Z_Appointment, ByRef IS_Save As Boolean)
                                            Got = a
                                            Notes += 1
                                        End Sub
            f.Show()
            ' Selecting the Reza row makes the note belong to resource 2, and its start is
            ' expected to be the day itself with no time.
            Row(f, "Reza").Selected = True
            Dim Menu As ContextMenuStrip = Scheduler(f).ContextMenuStrip
            Menu.Show(Scheduler(f), 5, 5)
            ' The menu must list these four captions in this order; index 1 is the note command
            ' clicked below.
            Assert.Equal({"وظیفه کاری جدید", "ثبت یادداشت", "برو به امروز", "برو به روز ..."}, Menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
            Menu.Items(1).PerformClick()
            Menu.Close()
            Assert.Equal(1, Notes)
            Assert.Equal(2, Got.ResourceId)
            Assert.Equal(Day, Got.Start)
        End Using
    End Sub

    ''' <summary>Pumps messages until the camera shows a picture other than Previous (Nothing after Seconds).</summary>
    Private Shared Function NextFrame(Cam As UC_WebCame, Previous As Byte(), Optional Seconds As Integer = 5) As Byte()
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do While Now < Until
            ' DoEvents lets frames queued for the UI thread reach the control before Value is
            ' read.
            Application.DoEvents()
            Dim Shown As Byte() = Cam.Value()
            ' Only a non-empty picture that differs from Previous counts as new; a repeated frame
            ' keeps the loop waiting.
            If Shown IsNot Nothing AndAlso (Previous Is Nothing OrElse Not Shown.SequenceEqual(Previous)) Then Return Shown
            Threading.Thread.Sleep(20)
        Loop
        Return Nothing
    End Function

    <Fact>
    Public Sub WebCame_Start_Shows_Frames_Stop_Stops_Them_And_Bytes_Load()
        Using Host As New Windows.Forms.Form, Cam As New UC_WebCame
            Host.Controls.Add(Cam)
            Host.Show()
            ' Baseline taken before starting; it may be Nothing if no picture appears within five
            ' seconds.
            Dim Frame As Byte() = NextFrame(Cam, Nothing)
            Assert.True(Cam.Z_Start())
            Frame = NextFrame(Cam, Frame)
            Assert.NotNull(Frame)
            ' &HFF &HD8 is the JPEG start-of-image marker, so frames are expected as JPEG bytes.
            Assert.Equal({&HFF, &HD8}, Frame.Take(2).Select(Function(b) CInt(b)).ToArray())
            Cam.Z_Stop()
            ' The pause and the message pump let frames already in flight arrive, so the snapshot
            ' below is the final picture.
            Threading.Thread.Sleep(200)
            Application.DoEvents()
            ' Waits one second and expects no picture that differs from the last one.
            Assert.Null(NextFrame(Cam, Cam.Value(), 1))
            Using Pic As New Drawing.Bitmap(8, 6), ms As New IO.MemoryStream
                Pic.Save(ms, Drawing.Imaging.ImageFormat.Png)
                Cam.Z_Load_Byte(ms.ToArray())
            End Using
            Assert.Equal(New Drawing.Size(8, 6), Cam.Z_Pic().Size)
            ' DBNull clears the picture, so Value returns Nothing.
            Cam.Z_Load_Byte(DBNull.Value)
            Assert.Null(Cam.Value())
        End Using
    End Sub
End Class
