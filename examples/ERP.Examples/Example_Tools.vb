Imports ERP.Public
Imports ERP.Tools

''' <summary>
''' 001_ERPTools: a host form carrying an amount box, a date box, a child-list picker and a grid,
''' with buttons that open the part's dialogs. The host answers the controls' events from an
''' in-memory table of units, which the picker's list adds to, edits and deletes from.
''' </summary>
Module Example_Tools
    Sub Run()
        Application.Run(New Host_Form)
    End Sub

    Private Class Host_Form
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' This table is the only store that every Sub_Unit handler below reads and writes, and the
        ''' main grid shows it too. Code is a Long and works as the key in Find_Unit's filter and in
        ''' the MAX of Z_Max_Code.
        ''' </summary>
        Private ReadOnly Units As New DataTable
        Private WithEvents txt_Price As New UC_TextBox With {.Caption = "مبلغ:", .Noe_Text = EMVC.V_Object.DataType.Z_Money, .Size = New Size(420, 38)}
        Private WithEvents txt_Date As New UC_Date With {.Caption = "تاریخ:", .Size = New Size(420, 38)}
        Private WithEvents Sub_Unit As New UC_SubChild With {.Caption = "واحد:", .Child_Type_ID = 101, .Size = New Size(420, 38)}
        Private WithEvents Grid As New UC_Grid With {.Size = New Size(600, 260)}
        Private ReadOnly lbl_Result As New Label With {.AutoSize = True}

        Public Sub New()
            Text = "ERP.Tools"
            ClientSize = New Size(640, 560)
            Units.Columns.Add("Code", GetType(Long))
            Units.Columns.Add("Name", GetType(String))
            Units.Rows.Add(1, "عدد")
            Units.Rows.Add(2, "کیلوگرم")
            Units.Rows.Add(3, "متر")
            Dim Panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
            Dim Buttons As New FlowLayoutPanel With {.AutoSize = True}
            ' All five buttons share Open_Dialog, which chooses by the button's Text, so each name
            ' here must match a Case label there.
            For Each Name As String In {"MsgBox", "ErrorBox", "BackUP", "DataOpen", "DataAttach"}
                Dim Cmd As New Button With {.Text = Name, .AutoSize = True}
                AddHandler Cmd.Click, AddressOf Open_Dialog
                Buttons.Controls.Add(Cmd)
            Next
            Panel.Controls.AddRange({txt_Price, txt_Date, Sub_Unit, Buttons, lbl_Result, Grid})
            Controls.Add(Panel)
            txt_Date.Value = PM_Date()
            Grid.Z_L_Data(Units)
        End Sub

        Private Sub Open_Dialog(sender As Object, e As EventArgs)
            Select Case CType(sender, Button).Text
                Case "MsgBox"
                    lbl_Result.Text = New frm_MsgBox(Public_Error.Msg_Type.YesNoInfo, "پرسش", "ذخیره شود؟", Public_Error.MSG_Button_Type.YES_NO).ShowDialog().ToString()
                Case "ErrorBox"
                    Try
                        Throw New InvalidOperationException("Example error")
                    Catch ex As Exception
                        ' Path.Combine joins three parts, giving a file named Error.Log in an
                        ' ERP_Example folder under the user's temp folder. That path is handed to
                        ' Public_Error, and the same path is shown in the label afterwards.
                        Dim Log As String = IO.Path.Combine(IO.Path.GetTempPath(), "ERP_Example", "Error.Log")
                        Call New frm_ErrorBox(New Public_Error(Log), "Host_Form", ex, "خطا در ذخیره").ShowDialog()
                        lbl_Result.Text = "Logged to " & Log
                    End Try
                Case "BackUP"
                    ' Back_Dir is read as soon as the constructor returns and the form is never
                    ' shown, so the label holds only what the constructor puts into Back_Dir
                    ' through its argument, if anything.
                    Dim Back_Dir As String = Nothing
                    Dim F As New Form_BackUP(Back_Dir, "ERP_DB")
                    lbl_Result.Text = "Backup to: " & Back_Dir
                Case "DataOpen"
                    lbl_Result.Text = New Form_DataOpen("ERP_DB", "KeyWord").ShowDialog().ToString()
                Case "DataAttach"
                    ' As with BackUP, the two paths shown are only what the constructor puts into
                    ' its arguments, because the form is never shown.
                    Dim Data_File As String = Nothing, Log_File As String = Nothing
                    Dim F As New Form_DataAttach("ERP_DB", Data_File, Log_File)
                    lbl_Result.Text = Data_File & " | " & Log_File
            End Select
        End Sub

        Private Function Find_Unit(ByVal Code As Long) As DataRow
            ' Builds a filter such as "Code = 3" and returns the first matching row, or Nothing
            ' when no unit has that code.
            Return Units.Select("Code = " & Code).FirstOrDefault()
        End Function

        ''' <summary>
        ''' The picker's grid is filled from the same Units table, so its list always matches the
        ''' main grid. IS_Multi is ignored.
        ''' </summary>
        Private Sub Sub_Unit_Z_SMA(sender As Object, ByRef MSH As UC_Grid, IS_Multi As Boolean) Handles Sub_Unit.Z_SMA
            MSH.Z_L_Data(Units)
        End Sub

        Private Sub Sub_Unit_Z_Get_Data_Name(sender As Object, ByRef Name_Data As String) Handles Sub_Unit.Z_Get_Data_Name
            Dim Row As DataRow = Find_Unit(Sub_Unit.Code)
            ' When no row matches the code, Name_Data keeps whatever value the picker passed in.
            If Row IsNot Nothing Then Name_Data = Row("Name")
        End Sub

        Private Sub Sub_Unit_Z_Max_Code(sender As Object, ByRef Result As Long) Handles Sub_Unit.Z_Max_Code
            Dim Max As Object = Units.Compute("MAX(Code)", "")
            ' Compute gives DBNull for an empty table, so the first code handed out is 1. With the
            ' codes 1, 2 and 3 it returns 3 + 1 = 4.
            Result = If(IsDBNull(Max), 0, Max) + 1
        End Sub

        ''' <summary>
        ''' STID 0 adds a unit; otherwise unit STID takes the code and name given.
        ''' </summary>
        Private Sub Sub_Unit_Z_Save_Data(sender As Object, STID As Long, Code_Data As Long, Name_Data As String, ByRef IS_OK As Boolean) Handles Sub_Unit.Z_Save_Data
            ' A row that already holds Code_Data but is not unit STID makes this return with IS_OK
            ' still False. For example, STID 0 with code 2 is refused, while STID 2 saved again
            ' with code 2 passes.
            Dim Row As DataRow = Find_Unit(Code_Data)
            If Row IsNot Nothing AndAlso Row("Code") <> STID Then Return
            ' For STID 0, Rows.Add() appends an empty row, and the next two lines fill it.
            Row = If(STID = 0, Units.Rows.Add(), Find_Unit(STID))
            Row("Code") = Code_Data
            Row("Name") = Name_Data
            ' The main grid is reloaded so that it shows the saved unit at once.
            Grid.Z_L_Data(Units)
            IS_OK = True
        End Sub

        Private Sub Sub_Unit_Z_Delete_Data_By_Code(sender As Object, Code_Data As Long, Name_Data As String, ByRef IS_OK As Boolean) Handles Sub_Unit.Z_Delete_Data_By_Code
            Find_Unit(Code_Data).Delete()
            ' AcceptChanges removes the deleted row from the table instead of leaving it marked
            ' Deleted, so Select and Compute stop seeing it.
            Units.AcceptChanges()
            Grid.Z_L_Data(Units)
            IS_OK = True
        End Sub

        Private Sub Sub_Unit_Z_Change(sender As Object) Handles Sub_Unit.Z_Change
            lbl_Result.Text = "Unit: " & Sub_Unit.Code & " " & Sub_Unit.Value
        End Sub
    End Class
End Module
