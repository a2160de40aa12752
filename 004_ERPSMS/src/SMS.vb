' Queues outgoing text messages and sends each one on a BackgroundWorker thread through the
' Cls_Negin instance that Connect creates. Each outcome is reported through the SMS_Send_OK or
' SMS_Send_Error event. Connect must run before Send, because the worker calls Z_SMS directly.
' Send and the worker share the TMP_SMS list and lock it around each add and removal. SMS_Object
' normalises phone numbers when they are assigned, and Magic_SMS turns message templates with
' placeholder tokens into SQL string expressions that read column values.
Imports System.ComponentModel

Public Class SMS
    Public Class SMS_Object
        Public Property Code_Contact As Double
        Private My_Mobile As String
        Public Property Mobile() As String
            Get
                Return My_Mobile
            End Get
            Set(ByVal value As String)
                ' Because the setter normalises the value, every stored Mobile has already passed
                ' through SMS_Number.
                My_Mobile = SMS_Number(value)
            End Set
        End Property
        Public Property Message As String
        Public Property Refrence As Double
        Public Property Send_GUID As New Guid
        Public Property Send_Date As Date
        ReadOnly Property Size As Integer
            Get
                ' Message.Length / 60 is a Double that is rounded to Integer on return, and the
                ' rounding goes to the even number. So 90 characters gives 1.5 and then 2, while
                ' 150 characters gives 2.5 and then 2.
                Return Message.Length / 60
            End Get
        End Property

        ''' <summary>
        ''' A "+98" or "98" prefix becomes a leading 0, so "+989121234567" becomes "09121234567".
        ''' Anything that does not then start with "09" goes through Val, which keeps only the
        ''' leading numeric part: "912abc" becomes "912".
        ''' </summary>
        Function SMS_Number(ByVal cMobile) As String
            If Left(cMobile, 3) = "+98" Then
                cMobile = "0" & Mid(cMobile, 4)
            End If
            If Left(cMobile, 2) = "98" Then
                cMobile = "0" & Mid(cMobile, 3)
            End If
            If Left(cMobile, 2) = "09" Then
            Else
                cMobile = Val(cMobile)
            End If
            Return cMobile
        End Function

    End Class

    Public Class Magic_SMS
        ''' <summary>
        ''' Stays Nothing until the first Add, then grows by exactly one element per Add.
        ''' </summary>
        Public List_Magic() As SMS_Magic

        Public Noe_Form As Integer
        Public Caption, Table_Name, Name_Column_Code As String
        Public Color_BTN As System.Drawing.Color

        Public Sub New(ByVal Noe_Form As Integer, ByVal Caption As String, ByVal Table_Name As String, ByVal Name_Column_Code As String, ByVal Color_BTN As System.Drawing.Color)
            Me.Caption = Caption
            Me.Noe_Form = Noe_Form
            Me.Table_Name = Table_Name
            Me.Name_Column_Code = Name_Column_Code
            Me.Color_BTN = Color_BTN
        End Sub

        ''' <summary>
        ''' Without a Name_Table, the column is qualified by this object's Table_Name plus a dot.
        ''' For example, Column_Name "Name" on table "Customers" becomes Customers.Name in the
        ''' generated SQL.
        ''' </summary>
        Public Sub Add(ByVal Magic_Name As String, ByVal Column_Name As String, ByVal Caption As String, Optional ByVal Name_Table As String = "")
            If List_Magic Is Nothing Then
                ReDim List_Magic(0)
            Else
                ReDim Preserve List_Magic(List_Magic.Length)
            End If
            If Name_Table = "" Then
                Name_Table = Table_Name & "."
            End If
            ' Calling New_List on the array element itself fills the stored structure in place.
            List_Magic(List_Magic.Length - 1).New_List(Magic_Name, Column_Name, Caption, Name_Table)
        End Sub

        Structure SMS_Magic
            Public Magic_Name As String
            Public Column_Name As String
            Public Table_Name As String
            Public Caption As String
            Public Sub New_List(Magic_Name As String, Column_Name As String, Caption As String, Name_Table As String)
                Me.Magic_Name = Magic_Name
                Me.Column_Name = Column_Name
                Table_Name = Name_Table
                Me.Caption = Caption
            End Sub
        End Structure

        ''' <summary>
        ''' With Table_Name "Customers" and Add("[N]", "Name", ...), the text "Hi [N]" returns 'Hi '
        ''' + ltrim(isnull(Customers.Name,'')) + ''. That result is a SQL concatenation in which a
        ''' null column becomes empty text.
        ''' </summary>
        Public Function SMS_Magic_Replcae(ByVal Matn_SMS As String, Optional ByVal IS_Dual As Boolean = False) As String
            Dim tmp As String
            If IS_Dual = True Then
                tmp = Matn_SMS
            Else
                ' Doubling the embedded quotes and wrapping the text keeps it a valid SQL string
                ' literal. IS_Dual skips this step for text that the caller has already quoted.
                tmp = "'" & Replace(Matn_SMS, "'", "''") & "'"
            End If
            For i = 0 To List_Magic.Length - 1
                With List_Magic(i)
                    ' Entries with an empty Magic_Name are skipped, since VB compares Nothing as
                    ' equal to an empty string.
                    If .Magic_Name <> Nothing Then
                        tmp = Replace(tmp, .Magic_Name, "' + ltrim(isnull(" & .Table_Name & .Column_Name & ",'')) + '")
                    End If
                End With
            Next
            Return tmp
        End Function
    End Class

    Public Z_SMS As Cls_Negin
    Public Event SMS_Send_OK(ByVal Identity As Double, ByVal Mobile As String, ByVal Message As String)
    Public Event SMS_Send_Error(ByVal Message_Error As String)
    Private WithEvents BE_SMS_Send As BackgroundWorker
    Dim TMP_SMS As New List(Of SMS_Object)
    ''' <summary>
    ''' Only Provider 0 creates a client, and only while Z_SMS is still Nothing. Later calls reuse
    ''' the existing client whatever Provider they pass.
    ''' </summary>
    Public Function Connect(ByVal Provider As Integer, ByVal User As String, ByVal Pass As String, ByVal LineNumber As String, Optional ByVal IS_Async As Boolean = True) As Boolean
        If Z_SMS Is Nothing Then
            Select Case Provider
                Case 0
                    Z_SMS = New Cls_Negin
                Case Else
                    Return False
            End Select
        End If
        Return Z_SMS.SMS_Connect(User, Pass, LineNumber, IS_Async)
    End Function
    ''' <summary>
    ''' Returns True once the message is queued, and the real outcome arrives later through the
    ''' events. Each call starts its own worker, which sends the oldest message in TMP_SMS, not
    ''' necessarily the one this call added.
    ''' </summary>
    Public Function Send(ByVal Mobile As String, ByVal Message As String) As Boolean
        BE_SMS_Send = New BackgroundWorker
        AddHandler BE_SMS_Send.DoWork, AddressOf BE_SMS_Send_DoWork
        BE_SMS_Send.WorkerReportsProgress = True
        BE_SMS_Send.WorkerSupportsCancellation = True
        Dim tmp As New SMS_Object
        tmp.Mobile = Mobile
        tmp.Message = Message
        tmp.Send_GUID = Guid.NewGuid
        SyncLock TMP_SMS
            TMP_SMS.Add(tmp)
        End SyncLock
        BE_SMS_Send.RunWorkerAsync()
        Return True
    End Function
    ''' <summary>
    ''' Runs on a thread-pool thread, so both events are raised off the caller's thread.
    ''' </summary>
    Private Sub BE_SMS_Send_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        If TMP_SMS.Count = 0 Then Exit Sub
        Dim Identity As Double
        Dim Error_Number As Long
        Dim TMP_S As SMS_Object
        SyncLock TMP_SMS
            TMP_S = TMP_SMS(0)
            TMP_SMS.Remove(TMP_S)
        End SyncLock
        Try
            ' A result of -1 counts as success. Any other result is turned into text by SMS_Error,
            ' using the Error_Number that was filled in by reference.
            If Z_SMS.SMS_Send(TMP_S.Mobile, TMP_S.Message, Identity, Error_Number) = -1 Then
                RaiseEvent SMS_Send_OK(Identity, TMP_S.Mobile, TMP_S.Message)
            Else
                RaiseEvent SMS_Send_Error(Z_SMS.SMS_Error(Error_Number))
            End If
        Catch ex As Exception
            RaiseEvent SMS_Send_Error(ex.Message)
        Finally

        End Try
    End Sub
    Private Sub BE_SMS_Send_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

    End Sub
End Class
