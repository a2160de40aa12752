Imports ERP.Public
Imports Xunit

Public Class PublicTests
    <Fact>
    Public Sub Horof_Writes_Numbers_With_And_Without_Rials()
        Dim h As New Public_Horof
        Assert.Equal("صفر", h.ConvertNumber(0, Public_Horof.Exchange.None))
        Assert.Equal("یک هزار و دویست و پنجاه", h.ConvertNumber(1250, Public_Horof.Exchange.None))
        Assert.Equal("دو میلیون و سیصد و پنج ریال", h.ConvertNumber(2000305, Public_Horof.Exchange.Rial))
    End Sub

    <Fact>
    Public Sub Encrypt_Round_Trip_And_Wrong_Key()
        Dim Secret As String = PM_EncryptStr("pass 123", "Key1")
        Assert.Matches("^[0-9A-F]+$", Secret)
        Assert.Equal("pass 123", PM_DecryptStr(Secret, "Key1"))
        Assert.NotEqual("pass 123", PM_DecryptStr(Secret, "Key2"))
    End Sub
End Class
