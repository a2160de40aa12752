' Builds the error window's caption, summary line and multi-line detail report from whichever kind
' of error the caller has. It also writes the error to the shared log before the form is ever
' shown. The user can then expand or collapse the detail area with the More button. The size set
' on load and the two heights used by CmdMore must agree, so that the first click expands the
' form.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports ERP.Public

''' <summary>
''' Error dialog. Each constructor fills the title, the short message in Label1 and the detail text
''' in TextBox1 from a different error source: the custom error object, a general Exception or a
''' SqlException, and logs it through the Public_Error given.
''' </summary>
Public Class frm_ErrorBox
    ''' <summary>
    ''' Logger supplied by the caller; each constructor stores it and hands the error to one of its
    ''' Error_Log overloads.
    ''' </summary>
    Private RALVELIN_Error As Public_Error
    Dim MeForm_Name As String
    ''' <summary>
    ''' Set only by the custom-object and SqlException constructors; the general Exception
    ''' constructor leaves it at 0.
    ''' </summary>
    Dim Error_Number As Long


    Private Sub Coloring()

    End Sub

#Region " New "
    Public Sub New(ByVal RALVELIN_Error As Public_Error, ByVal Form_Name As String, ByVal xErrObJ As Public_Error.ErrObject, ByVal xErr_Txt As String, ByVal xErr_Sender As String)
        Me.RALVELIN_Error = RALVELIN_Error
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Coloring()

        Error_Number = xErrObJ.Number
        Me.Text = " خطاي شماره" & xErrObJ.Number
        Label1.Text = xErr_Txt
        Dim Details As String
        Details = "Error Number: " & xErrObJ.Number & vbNewLine
        ' Description and the caller's text are joined with no separator, so the two run together
        ' in the report.
        Details = Details & "Error Description: " & xErrObJ.Description & xErr_Txt & vbNewLine
        Details = Details & "Error Source: " & xErrObJ.Source & vbNewLine
        Details = Details & "Time: " & Now & vbNewLine
        Details = Details & "Computer Name : " & My.Computer.Name & vbNewLine
        Details = Details & "Object : " & xErr_Sender & vbNewLine
        Details = Details & "Form : " & Form_Name & vbNewLine
        TextBox1.Text = Details
        ' Logs the same Details text shown to the user, through the overload that takes the form
        ' name, a category string and the text.
        RALVELIN_Error.Error_Log(Form_Name, "Error", Details)
    End Sub
    Public Sub New(ByVal RALVELIN_Error As Public_Error, ByVal Form_Name As String, ByVal xErrObJ As Exception, ByVal xErr_Txt As String)
        Me.RALVELIN_Error = RALVELIN_Error
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Coloring()


        Me.Text = " خطا" & xErrObJ.Message
        Label1.Text = xErr_Txt
        Dim Details As String = ""
        ' The number is read from the exception's Data dictionary under the key "Number", which
        ' must be set by whoever raised it; when the key is absent the lookup yields Nothing and
        ' the line ends after the label.
        Details = Details & "Error Number: " & xErrObJ.Data("Number") & vbNewLine
        ' ToString includes the exception type, message and stack trace, so the detail box is far
        ' longer than the caption, which uses only Message.
        Details = Details & "Error Description: " & xErrObJ.ToString & vbNewLine
        Details = Details & "Error Source: " & xErrObJ.Source & vbNewLine
        Details = Details & "Time: " & Now & vbNewLine
        Details = Details & "Computer Name : " & My.Computer.Name & vbNewLine
        Details = Details & "Object : " & xErrObJ.Source & vbNewLine
        Details = Details & "Form : " & Form_Name & vbNewLine
        TextBox1.Text = Details
        ' Passes the exception object itself, with its Source doubling as the sender, rather than
        ' the Details text built above.
        RALVELIN_Error.Error_Log(xErrObJ, Form_Name, xErrObJ.Source)
    End Sub
    Public Sub New(ByVal RALVELIN_Error As Public_Error, ByVal Form_Name As String, ByVal xErrObJ As SqlException, ByVal xErr_Txt As String)
        Me.RALVELIN_Error = RALVELIN_Error
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Coloring()

        Error_Number = xErrObJ.Number
        Me.Text = " خطا" & xErrObJ.Number & " : " & xErrObJ.Message
        Label1.Text = xErr_Txt
        Dim Details As String = ""
        Details = Details & "Error Number: " & xErrObJ.Number & vbNewLine
        ' ToString carries the message and stack trace; the server error Number is already listed
        ' on its own line above.
        Details = Details & "Error Description: " & xErrObJ.ToString & vbNewLine
        Details = Details & "Error Source: " & xErrObJ.Source & vbNewLine
        Details = Details & "Time: " & Now & vbNewLine
        Details = Details & "Computer Name : " & My.Computer.Name & vbNewLine
        Details = Details & "Object : " & xErrObJ.Source & vbNewLine
        Details = Details & "Form : " & Form_Name & vbNewLine
        TextBox1.Text = Details
        RALVELIN_Error.Error_Log(xErrObJ, Form_Name, xErrObJ.Source)
    End Sub
#End Region

    Private Sub frmErr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PictureBox1.Image = ImageList1.Images(0)
        ' A borderless window starts at 450 by 160, and 160 equals Low_H in CmdMore, so the detail
        ' box begins hidden and the first More click expands it.
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            Me.Width = 450
            Me.Height = 160
        Else

        End If
    End Sub


    Private Sub frmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing disposes the form, so an instance cannot be shown again once closed.
        Me.Dispose()
    End Sub

    Public Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' Toggles between a collapsed height, which shows only down to the buttons, and an expanded
    ''' height that also shows TextBox1.
    ''' </summary>
    Public Sub CmdMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMore.Click
        Dim Low_H, High_H As Integer
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            Low_H = 160
            High_H = 270
        Else
            ' With borders, the heights follow the layout. For example, CmdExit.Top 100 and Height
            ' 30 give Low_H 180, and a 120-high TextBox1 gives High_H 100+30+120+65 = 315.
            Low_H = CmdExit.Top + CmdExit.Height + 50
            High_H = CmdExit.Top + CmdExit.Height + TextBox1.Height + 65
        End If

        Dim xThis_Height As Integer = Me.Height

        ' The +1 leaves a one-pixel band. A height of 270 (borderless) is above 161 and collapses
        ' to 160, and 160 is below 161 and expands to 270. A height of exactly Low_H+1 is left
        ' unchanged.
        If xThis_Height > Low_H + 1 Then
            Me.Height = Low_H
        ElseIf xThis_Height < Low_H + 1 Then
            Me.Height = High_H
        End If
    End Sub

    Public Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class
