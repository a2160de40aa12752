' Hosts a base UserControl (UC_Object) that declares key, focus and lost-focus events plus common
' settings such as validation, next-focus, caption visibility, caption color and text sizing, with
' defaults given through DefaultValue attributes so the designer can tell changed settings from
' defaults. Its helpers show an error tooltip and sum parent positions to place a control relative
' to its form.
Imports System.ComponentModel

<DefaultEvent("Z_Keylost"), DefaultProperty("Caption")>
Public Class UC_Object
    Inherits UserControl

    Public Event Z_Keylost(ByVal Sender As Object, ByVal e As KeyPressEventArgs)
    Public Event GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Enum Noe_Size
        Auto = 0
        Fixed = 1
        Big = 2
        Medium = 3
        Small = 4
    End Enum

    ''' <summary>
    ''' IS_Validate has no initializer, so it starts False, matching the attribute.
    ''' </summary>
    <System.ComponentModel.DefaultValue(false)>
    Public Property IS_Validate As Boolean
    <System.ComponentModel.DefaultValue(true)>
    Public Property IS_NextFocus As Boolean = true
    <System.ComponentModel.DefaultValue(true)>
    Public Property Caption_Visible As Boolean = true
    <System.ComponentModel.DefaultValue(GetType(Color), "ControlText")>
    Public Property Caption_Color As Color = SystemColors.ControlText
    ''' <summary>
    ''' Zero is Noe_Size.Auto, the value an uninitialized enum property already has.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0)>
    Public Property Text_Auto_Size As Noe_Size
    Public Property Caption As String
    Public Property Value As Object
    Public Sub Tooltip_Error(ByVal Error_Text As String)
        PM_EmptyError(Me, Nothing, Error_Text, 2500, ToolTipIcon.Warning)
    End Sub
    ''' <summary>
    ''' Adds the Left of every ancestor below the first Form ancestor. Example: a control in a Panel
    ''' at Left 10, inside a GroupBox at Left 5, on a Form gives 10 + 5 + 0 = 15. A Form must sit
    ''' somewhere up the chain, or a Nothing parent's Left is read.
    ''' </summary>
    Function GetLeftOffset(ByVal UserControl As Control) As Integer
        Dim LOffset As Integer = 0
        If Not TypeOf UserControl.Parent Is System.Windows.Forms.Form Then
            LOffset = UserControl.Parent.Left
            LOffset += GetLeftOffset(UserControl.Parent)
        End If
        Return LOffset
    End Function
    ''' <summary>
    ''' Same walk as GetLeftOffset, but it sums Top values.
    ''' </summary>
    Function GetTopOffset(ByVal UserControl As Control) As Integer
        Dim LOffset As Integer = 0
        If Not TypeOf UserControl.Parent Is System.Windows.Forms.Form Then
            LOffset = UserControl.Parent.Top
            LOffset += GetTopOffset(UserControl.Parent)
        End If
        Return LOffset
    End Function

End Class
Public Class GroupBox
    Inherits System.Windows.Forms.GroupBox
End Class
