''' <summary>
''' Modal add/edit dialog of a child list, run by the constructor (Form_ChildList,
''' Form_ChildList_Multi). UC is the UC_SubChild or UC_SubChild_Multi whose host stores the items:
''' STID 0 adds an item, whose code is proposed by UC.Max_Code (the host's next code); any other
''' STID edits that item. Save goes through UC.Save_Data, and IS_Save tells the caller whether
''' it saved.
''' </summary>
Public Class Form_ChildEdit
    Inherits Form

    Private UC As Object
    Private STID As Long
    Friend WithEvents txt_Code As UC_TextBox
    Friend WithEvents txt_Name As UC_TextBox
    Friend WithEvents CmdSave As Button

    Public Sub New(ByVal UC As Object, ByVal STID As Long, Optional ByVal Code_Data As Long = 0, Optional ByVal Name_Data As String = Nothing, Optional ByRef IS_Save As Boolean = False)
        Me.New(CStr(UC.Caption), Code_Data, Name_Data)
        Me.UC = UC
        Me.STID = STID
        If Code_Data = 0 Then txt_Code.Value = UC.Max_Code()
        ShowDialog()
        IS_Save = Me.IS_Save
    End Sub

    ''' <summary>
    ''' Lays out the code and name boxes and the save button; the title is the list's caption.
    ''' </summary>
    Protected Sub New(ByVal Caption As String, ByVal Code_Data As Long, ByVal Name_Data As String)
        txt_Code = New UC_TextBox()
        txt_Name = New UC_TextBox()
        CmdSave = New Button()
        ' The size comes first: the right-anchored save button keeps its distance to the right edge.
        ClientSize = New Size(470, 200)
        txt_Code.Noe_Text = ERP.Public.EMVC.V_Object.DataType.Z_Code
        For Each Box As UC_TextBox In {txt_Code, txt_Name}
            Box.Label_Size = 80
            Box.Size = New Size(450, 38)
            Box.Text_Auto_Size = UC_Object.Noe_Size.Fixed
        Next
        txt_Code.Name = "txt_Code"
        txt_Name.Name = "txt_Name"
        CmdSave.Name = "CmdSave"
        txt_Code.Caption = "کد:"
        txt_Code.Location = New Point(9, 20)
        txt_Name.Caption = "نام:"
        txt_Name.Location = New Point(9, 70)
        CmdSave.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        CmdSave.BackColor = Color.SteelBlue
        CmdSave.FlatStyle = FlatStyle.Flat
        CmdSave.Location = New Point(356, 24)
        CmdSave.Size = New Size(100, 35)
        CmdSave.Text = "ذخیره"
        GroupBox1.Controls.Add(CmdSave)
        Controls.AddRange({txt_Code, txt_Name})
        AcceptButton = CmdSave
        Text = Replace(Caption, ":", "")
        txt_Code.Value = Code_Data
        txt_Name.Value = Name_Data
    End Sub

    Protected Overridable Function Save_Data() As Boolean
        Return UC.Save_Data(STID, CLng(txt_Code.Value), txt_Name.Value)
    End Function

    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        If Not txt_Code.Check_Validate() OrElse Not txt_Name.Check_Validate() Then Exit Sub
        If Save_Data() Then
            IS_Save = True
            DialogResult = DialogResult.Yes
        End If
    End Sub
End Class

''' <summary>
''' Modal add/edit dialog of a node of frm_ERP_Tree, run by the constructor. Code_Data 0 adds a
''' child of Code_H (Old_Name is the parent's text) with the code proposed by UC.Get_Max_Code;
''' otherwise it renames node Code_Data. Save goes through UC.Save_Data(code, name, Code_H); on
''' Save Code_Data and Name_Data return the code and the name, else Code_Data returns 0.
''' </summary>
Public Class frm_ERP_Tree_DTL
    Inherits Form_ChildEdit

    Private UC As UC_Lists
    Private Code_H As Long

    Public Sub New(ByVal UC As UC_Lists, ByRef Code_Data As Long, ByRef Name_Data As String, ByVal Old_Name As String, ByVal Code_H As Long)
        MyBase.New(UC.Caption, Code_Data, If(Code_Data = 0, "", Name_Data))
        Me.UC = UC
        Me.Code_H = Code_H
        Text &= " - " & Old_Name
        If Code_Data = 0 Then
            txt_Code.Value = UC.Get_Max_Code()
        Else
            txt_Code.Enabled = False
        End If
        If ShowDialog() = DialogResult.Yes Then
            Code_Data = CLng(txt_Code.Value)
            Name_Data = txt_Name.Value
        Else
            Code_Data = 0
        End If
    End Sub

    Protected Overrides Function Save_Data() As Boolean
        Return UC.Save_Data(CLng(txt_Code.Value), txt_Name.Value, Code_H)
    End Function
End Class
