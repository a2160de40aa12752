' Shows the rows of a list control's data table as a tree in a non-modal window, where the user
' can pick, add, rename, delete and search nodes. On load, G_SMA builds the tree from one shared
' DataView: it filters for rows whose parent column is null, then recurses through SubList, which
' re-filters the same view for each parent code. Each node's Tag holds the row's first column.
' Choosing a node writes that code to the list control's Value and disposes the form, and the
' Disposed handler re-enables the control.
Imports DevExpress.Utils
Imports ERP.Public.EMVC


Public Class frm_ERP_Tree
    Dim Code_Select As Long
    Dim ID_Select As Long
    Dim Table_Type As Table_Type
    Dim xFirst_nod As TreeNode
    Dim My_UC_Tree As UC_Lists
    Dim xName_Caption As String
    Dim xName_PK_Tree As String
    ''' <summary>
    ''' The window is shown, owned by the control's parent form, as soon as it is constructed.
    ''' Column names are wrapped in brackets so they can be used in RowFilter expressions.
    ''' </summary>
    Sub New(ByVal My_UC_Tree As UC_Lists, ByRef Code_Select As Long, ByVal ID_Select As Long)
        Me.ID_Select = ID_Select
        Me.My_UC_Tree = My_UC_Tree
        Me.Table_Type = Table_Type
        InitializeComponent()
        Text = Replace(My_UC_Tree.Caption, ":", "")
        xName_Caption = "[" & My_UC_Tree.MVC_Classes.Find_Caption_By_Name(My_UC_Tree.MVC_Classes.Z_Name_Caption) & "]"
        xName_PK_Tree = "[" & My_UC_Tree.MVC_Classes.Find_Caption_By_Name(My_UC_Tree.MVC_Classes.Z_Name_PK_Tree) & "]"
        Me.Show(My_UC_Tree.ParentForm)
    End Sub
    Private Sub frm_ERP_Tree_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        My_UC_Tree.Enabled = True
    End Sub
    Private Sub Frm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        G_SMA()
        SendKeys.Send("{DOWN}")
        SendKeys.Send("{UP}")
    End Sub
    Private Sub Button1_p_Click(sender As Object, e As EventArgs) Handles Button1_p.Click
        TRV.ExpandAll()
    End Sub
    Private Sub Button2_M_Click(sender As Object, e As EventArgs) Handles Button2_M.Click
        TRV.CollapseAll()
    End Sub
    Private Sub TRV_DoubleClick(sender As Object, e As EventArgs) Handles TRV.DoubleClick
        Cmd_Select_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Letters and digits append to TextBox1 and Backspace drops its last character. Each change
    ''' then runs the search through TextChanged.
    ''' </summary>
    Private Sub TRV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TRV.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Cmd_Select_Click(Nothing, Nothing)
        ElseIf e.KeyChar = Chr(Keys.Back) Then
            If Len(TextBox1.Text) > 0 Then TextBox1.Text = Mid(TextBox1.Text, 1, Len(TextBox1.Text) - 1)
        End If
        If Char.IsLetterOrDigit(e.KeyChar) Then
            TextBox1.Text += e.KeyChar.ToString
        End If
    End Sub
    ''' <summary>
    ''' Returns the first match in pre-order, each root before its descendants, and refills
    ''' NodesThatMatch for Cmd_Find. Because Like is used, typed characters such as ?, # or [ act as
    ''' pattern characters.
    ''' </summary>
    Private Function SearchTheTreeView(TV As TreeView, TextToFind As String) As TreeNode
        ' The text is matched in the same letter forms as the node texts in RecursiveSearch.
        TextToFind = TextToFind.Replace("ي", "ی").Replace("ك", "ک").Replace("آ", "ا")

        NodesThatMatch.Clear()
        ' Search the primary nodes i.e the root nodes
        For Each tn As TreeNode In TV.Nodes
            ' Clear any previously colored nodes.
            tn.BackColor = Color.White
            ' Compare each node with the passed text
            If tn.Text Like "*" & TextToFind & "*" Then
                ' This is a match
                NodesThatMatch.Add(tn)

            End If
            ' Go rounnd looking at the children recursively.
            RecursiveSearch(tn, TextToFind)

        Next


        If NodesThatMatch.Count > 0 Then

            Return NodesThatMatch(0)
        End If

        Return Nothing

    End Function
    Private Sub RecursiveSearch(treeNode As TreeNode, TextToFind As String)
        ' Loop through the passed node tree
        For Each childNode As TreeNode In treeNode.Nodes

            ' Clear any previously colored nodes.
            childNode.BackColor = Color.White
            ' Compare each node with the passed text
            If (childNode.Text _
                .Replace("ي", "ی") _
            .Replace("ك", "ک") _
            .Replace("آ", "ا")) Like "*" & TextToFind & "*" Then

                NodesThatMatch.Add(childNode)

            End If

            ' If the node has child nodes, loop recursively
            RecursiveSearch(childNode, TextToFind)

        Next
    End Sub
    Private Sub TextBox_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Searching starts at two non-blank characters, so "ab" searches but "a" does not.
        If TextBox1.Text.Trim.Length < 2 Then Exit Sub
        Dim TN As TreeNode = SearchTheTreeView(TRV, TextBox1.Text)
        If TN IsNot Nothing Then
            TRV.SelectedNode = TN
            TN.BackColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Filled by SearchTheTreeView and read by Cmd_Find_Click, so it holds only the last search's
    ''' matches.
    ''' </summary>
    Private NodesThatMatch As New List(Of TreeNode)

    Private Sub Cmd_Find_Click(sender As Object, e As EventArgs) Handles cmd_Find.Click
        Dim TN As TreeNode
        ' With several matches, cmd_Find.Tag holds the next index to show. With 3 matches it goes
        ' 0, 1, 2, then reaches 3 and wraps to 0; a new search does not reset it.
        If NodesThatMatch.Count > 1 Then
            If Val(cmd_Find.Tag) >= NodesThatMatch.Count Then cmd_Find.Tag = 0
            TN = NodesThatMatch(CInt(Val(cmd_Find.Tag)))
            cmd_Find.Tag = Val(cmd_Find.Tag) + 1
        Else
            TN = SearchTheTreeView(TRV, TextBox1.Text)
        End If
        If TN IsNot Nothing Then
            TRV.SelectedNode = TN
            TN.BackColor = Color.Red
        End If
    End Sub

    Public Sub Cmd_Select_Click(sender As Object, e As EventArgs) Handles cmd_Select.Click
        ' Double-click and Enter also arrive here. The "0-0" tag marks the caption node from
        ' G_SMA, which is not a data row.
        If cmd_Select.Visible = False Or cmd_Select.Enabled = False Then Exit Sub
        If TRV.SelectedNode Is Nothing Then Exit Sub
        If TRV.SelectedNode.Tag.ToString = "0" Then Exit Sub
        If TRV.SelectedNode.Tag.ToString = "0-0" Then Exit Sub
        Code_Select = Val(TRV.SelectedNode.Tag)
        My_UC_Tree.Value = Code_Select
        Me.Dispose()
    End Sub
    Private Sub TMI_New_Click(sender As Object, e As EventArgs) Handles TMI_New.Click
        Dim Name_N As String = ""
        Dim TAG_Node As String()
        If TRV.SelectedNode Is Nothing Then
            ReDim TAG_Node(0)
            TAG_Node(0) = "0"
        Else
            TAG_Node = Split(TRV.SelectedNode.Tag, "-")
            Name_N = TRV.SelectedNode.Text

        End If

        ' The parent code is the last dash-separated part of the Tag. Both "0-0" and no selection
        ' give 0. With no selection, the new node goes at top level beside the caption node.
        Dim refCode_H As Long = Val(TAG_Node(TAG_Node.Length - 1))
        Dim Child_Code As Long
        Dim FRM As New frm_ERP_Tree_DTL(My_UC_Tree, Child_Code, Name_N, Name_N, refCode_H)
        ' The node is added only when Child_Code is nonzero after the detail form returns.
        If Child_Code = 0 Then Return
        Dim trn As New TreeNode(Name_N)
        trn.Tag = Child_Code
        If TRV.SelectedNode Is Nothing Then TRV.Nodes.Add(trn) Else TRV.SelectedNode.Nodes.Add(trn)
    End Sub
    Private Sub TMI_Edit_Click(sender As Object, e As EventArgs) Handles TMI_Edit.Click
        Dim Code_D As Long
        Dim Value As String = ""
        If TRV.SelectedNode Is Nothing Then Exit Sub
        If TRV.SelectedNode.Tag.ToString = "0-0" Then Exit Sub
        Code_D = Val(TRV.SelectedNode.Tag)
        Value = TRV.SelectedNode.Text
        Dim FRM As New frm_ERP_Tree_DTL(My_UC_Tree, Code_D, Value, TRV.SelectedNode.Text, 0)
        If Code_D = 0 Then Return
        TRV.SelectedNode.Text = Value
    End Sub

    Private Sub TMI_Delete_Click(sender As Object, e As EventArgs) Handles TMI_Delete.Click
        If TRV.SelectedNode Is Nothing Then Exit Sub
        If TRV.SelectedNode.Tag.ToString = "0-0" Then Exit Sub
        ' The node and its subtree are removed only when Delete_Data_By_Code returns True.
        If My_UC_Tree.Delete_Data_By_Code(Val(TRV.SelectedNode.Tag)) Then
            TRV.SelectedNode.Remove()
        End If
    End Sub
    Private Sub G_SMA()

        Dim DT As DataTable = New DataTable
        Dim dv As DataView = New DataView

        DT = My_UC_Tree.Get_Data_Table()
        If DT Is Nothing Then
            cmd_Select.Enabled = False
            TRV.Enabled = False
            Exit Sub
        End If

        ' This is the table's DefaultView, the single view that SubList keeps re-filtering during
        ' the build.
        dv = DT.DefaultView

        My_UC_Tree.MVC_Classes.All_Filds(Nothing)
        dv.RowFilter = xName_PK_Tree & " IS Null "
        TRV.Nodes.Clear()
        If dv.Count > 0 Then
            TRV.Nodes.Add(My_UC_Tree.MVC_Classes.Z_Caption).Tag = "0-0"
            For I As Integer = 0 To dv.Count - 1
                ' Row() needs the bare column name, so the brackets are stripped. Row(0) is taken
                ' as the node's code.
                TRV.Nodes.Item(0).Nodes.Add(dv.Item(I).Row(xName_Caption.Replace("[", "").Replace("]", "")))
                TRV.Nodes.Item(0).Nodes.Item(I).Tag = dv.Item(I).Row(0)
                Call SubList(dv.Item(I).Row(0), TRV.Nodes.Item(0).Nodes.Item(I), dv)
                ' SubList leaves the view filtered on a child level, so the top-level filter is
                ' restored before the next item is read.
                dv.RowFilter = xName_PK_Tree & " IS Null "
            Next I
            TRV.Nodes.Item(0).Expand()


            ' xFirst_nod is set only inside SubList, so preselection reaches only nodes below the
            ' top data level.
            If ID_Select > 0 AndAlso xFirst_nod IsNot Nothing Then
                TRV.Focus()
                TRV.SelectedNode = xFirst_nod
            End If
            cmd_Select.Enabled = True
        Else
            cmd_Select.Enabled = False

        End If
    End Sub

    Private Sub SubList(ByVal cCode_H As String, ByVal pNode As TreeNode, ByVal db_View As DataView)
        db_View.RowFilter = Row_Filter(cCode_H)
        Dim dv As DataView = db_View

        For I As Integer = 0 To dv.Count - 1
            Dim trn As TreeNode = Nothing
            trn = New TreeNode(dv.Item(I).Row(xName_Caption.Replace("[", "").Replace("]", "")))
            trn.Tag = dv.Item(I).Row(0)
            If dv.Item(I).Row(0) = ID_Select Then
                xFirst_nod = trn
            End If
            pNode.Nodes.Add(trn)
            Call SubList(dv.Item(I).Row(0), trn, db_View)
            db_View.RowFilter = Row_Filter(cCode_H)
        Next I

        dv = Nothing
    End Sub
    ''' <summary>
    ''' For code 12 with parent column [P], this gives " [P] IS NOT NULL AND [P] =12".
    ''' </summary>
    Private Function Row_Filter(ByVal xCode_H As Double) As String
        Return String.Format(" {0} IS NOT NULL AND {1} ={2}", xName_PK_Tree, xName_PK_Tree, xCode_H)
    End Function

End Class
