Imports System.Reflection
Imports ERP.Public
Imports ERP.Tools
Imports Xunit

''' <summary>
''' The input controls of 001_ERPTools on a form, as a calling program hosts them: values are typed
''' into their inner boxes through the boxes' real key handlers, and the host answers their events.
''' </summary>
Public Class ToolsInputTests
    ''' <summary>
    ''' A shown host form holding the given controls, one under the other.
    ''' </summary>
    Private Shared Function Host(ParamArray Controls As Control()) As System.Windows.Forms.Form
        Dim F As New System.Windows.Forms.Form With {.ClientSize = New Size(700, 500)}
        For I As Integer = 0 To Controls.Length - 1
            Controls(I).SetBounds(10, 10 + I * 45, 600, 38)
            Controls(I).TabIndex = I
            F.Controls.Add(Controls(I))
        Next
        F.Show()
        Application.DoEvents()
        Return F
    End Function

    Private Shared Function Inner(Of C As Control)(ByVal Parent As Control, ByVal Name As String) As C
        Return CType(Parent.Controls.Find(Name, True)(0), C)
    End Function

    ''' <summary>
    ''' Raises a key press on the box through its handlers; a key they do not take is inserted at
    ''' the caret, as the box itself does. Returns whether the key was taken.
    ''' </summary>
    Private Shared Function Press(ByVal Box As Control, ByVal Key As Char) As Boolean
        Dim e As New KeyPressEventArgs(Key)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {e})
        If Not e.Handled AndAlso Not Char.IsControl(Key) AndAlso TypeOf Box Is TextBox Then CType(Box, TextBox).SelectedText = Key
        Application.DoEvents()
        Return e.Handled
    End Function

    Private Shared Sub Type(ByVal Box As Control, ByVal Text As String)
        Box.Focus()
        For Each Key As Char In Text
            Press(Box, Key)
        Next
    End Sub

    Private Shared Sub Key_Down(ByVal Box As Control, ByVal Key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {New KeyEventArgs(Key)})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The text of the balloon that PM_EmptyError shows, while it is on screen: the text of the
    ''' window that the runtime's tool tip shows it in.
    ''' </summary>
    Private Shared Function Balloon_Text() As String
        Dim Tip As ToolTip = GetType(Public_MDLS).GetField("Balloon", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        For Each Field As FieldInfo In GetType(ToolTip).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim Window As Control = TryCast(Field.GetValue(Tip), Control)
            If Window IsNot Nothing AndAlso Window.Visible Then Return Window.Text
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub TextBox_Takes_Its_Characters_Gives_Value_Words_Required_Check_And_Enter()
        Dim Money As New UC_TextBox With {.Caption = "مبلغ:", .Noe_Text = EMVC.V_Object.DataType.Z_Money}
        Dim Code As New UC_TextBox With {.Caption = "کد:", .Noe_Text = EMVC.V_Object.DataType.Z_Code}
        Dim Ratio As New UC_TextBox With {.Caption = "ضریب:", .Noe_Text = EMVC.V_Object.DataType.Z_ErtebathTahzilerClose}
        Dim Name As New UC_TextBox With {.Caption = "نام:", .IS_Validate = True}
        Dim F = Host(Money, Code, Ratio, Name)
        Dim Lost As New List(Of Object)
        AddHandler Code.Z_Keylost, Sub(s, e) Lost.Add(s)
        AddHandler Name.Z_Keylost, Sub(s, e) Lost.Add(s)
        Try
            Type(Inner(Of TextBox)(Money, "txt"), "12a50,000")
            Assert.Equal("1250000", Inner(Of TextBox)(Money, "txt").Text)
            Assert.Equal("یک میلیون و دویست و پنجاه هزار ریال", Money.Z_Horof())
            Type(Inner(Of TextBox)(Ratio, "txt"), "1.5a")
            Assert.Equal("1,250,000", Inner(Of TextBox)(Money, "txt").Text)
            Assert.Equal("1250000", Money.Value)
            Assert.Equal("1.5", Ratio.Value)
            Type(Inner(Of TextBox)(Code, "txt"), "7.5x")
            Assert.Equal("75", Code.Value)

            Press(Inner(Of TextBox)(Code, "txt"), ChrW(13))
            Assert.Equal({Code}, Lost.ToArray())
            Assert.True(Inner(Of TextBox)(Ratio, "txt").Focused)

            Type(Inner(Of TextBox)(Name, "txt"), " ")
            Press(Inner(Of TextBox)(Name, "txt"), ChrW(13))
            Assert.Equal("نام: خالی است", Balloon_Text())
            Assert.Equal({Code}, Lost.ToArray())
            Type(Inner(Of TextBox)(Name, "txt"), "O'Neil;")
            Assert.Equal(" ONeil:", Name.Clear_Text())
        Finally
            F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ComboBox_Value_Item_Codes_And_Required_Check()
        Dim Pay As New UC_ComboBox With {.Caption = "پرداخت:", .IS_Validate = True}
        Dim Next_Box As New UC_TextBox With {.Caption = "شرح:"}
        Pay.Items.AddRange({"نقد", "چک", "کارت"})
        Pay.Items_Code = {10, 20, 30}
        Dim F = Host(Pay, Next_Box)
        Dim Changed As Integer, Lost As Integer
        AddHandler Pay.SelectedIndexChanged, Sub(s, e) Changed += 1
        AddHandler Pay.Z_Keylost, Sub(s, e) Lost += 1
        Try
            Dim CBX = Inner(Of ComboBox)(Pay, "CBX")
            CBX.Focus()
            Press(CBX, ChrW(13))
            Assert.Equal("پرداخت: خالی است", Balloon_Text())
            Assert.Equal(0, Lost)
            CBX.SelectedIndex = 1
            Assert.Equal(1, Changed)
            Assert.Equal(1, Pay.Value)
            Assert.Equal("چک", Pay.Text)
            Assert.Equal(20.0, Pay.Curent_Item_Code())
            Pay.SetFrom_Item_Code(30)
            Assert.Equal(2, Pay.Value)
            Press(CBX, ChrW(13))
            Assert.Equal(1, Lost)
            Assert.True(Inner(Of TextBox)(Next_Box, "txt").Focused)
        Finally
            F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Date_And_Date_Time_Take_A_Persian_Date_Refuse_A_Wrong_One_And_Ask_The_Host_For_A_Calendar()
        Dim Day As New UC_Date With {.Caption = "تاریخ:"}
        Dim Time As New UC_Date_Time With {.Caption = "زمان:"}
        Dim Next_Box As New UC_TextBox With {.Caption = "شرح:"}
        Dim F = Host(Day, Time, Next_Box)
        Dim Lost As New List(Of Object)
        AddHandler Day.Z_Keylost, Sub(s, e) Lost.Add(s)
        AddHandler Time.Z_Keylost, Sub(s, e) Lost.Add(s)
        ' The host's calendar gives the day picked in it.
        AddHandler Day.Z_Calend_Click, Sub(s, Curent) s.Value = Curent.Replace("/12/", "/11/")
        Try
            Dim Sal = Inner(Of TextBox)(Day, "txt_Sal"), Mah = Inner(Of TextBox)(Day, "txt_Mah"), Roz = Inner(Of TextBox)(Day, "txt_Roz")
            Type(Sal, "1403")
            Assert.True(Mah.Focused)
            Type(Mah, "13")
            Assert.Equal("12", Mah.Text)
            Assert.True(Roz.Focused)
            Type(Roz, "31")
            Assert.Equal("01", Roz.Text)
            Type(Roz, "29")
            Assert.Equal("1403/12/29", Day.Value)
            Assert.Equal(New Date(2025, 3, 19), Day.Miladi_Value)
            Press(Roz, ChrW(13))
            Assert.Equal({Day}, Lost.ToArray())
            Assert.True(Inner(Of TextBox)(Time, "txt_Sal").Focused)
            Inner(Of Button)(Day, "Calend").PerformClick()
            Assert.Equal("1403/11/29", Day.Value)
            Day.Reset_Date(-1, 1)
            Assert.Equal(Today.AddDays(-1).AddMonths(1), Day.Miladi_Value)

            Assert.Equal("", Time.Value)
            Type(Inner(Of TextBox)(Time, "txt_Sal"), "1403")
            Type(Inner(Of TextBox)(Time, "txt_Mah"), "1")
            Type(Inner(Of TextBox)(Time, "txt_Roz"), "5")
            Dim H = Inner(Of TextBox)(Time, "txt_H"), M = Inner(Of TextBox)(Time, "txt_M")
            Type(H, "25")
            Assert.Equal("00", H.Text)
            Type(H, "9")
            Type(M, "30")
            Press(M, ChrW(13))
            Assert.Equal("1403/01/05-09:30", Time.Value)
            Assert.Equal(New Date(2024, 3, 24, 9, 30, 0), Time.Miladi_Value)
            Assert.Equal({Day, Time}, Lost.ToArray())
            Time.Reset_Date(2)
            Assert.Equal(Now.AddDays(2).ToString("yyyy-MM-dd HH:mm"), Time.Miladi_Value.ToString("yyyy-MM-dd HH:mm"))
        Finally
            F.Dispose()
        End Try
    End Sub
End Class
