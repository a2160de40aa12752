Imports ERP.Public

''' <summary>003_ERPPublic: Persian dates, numbers in words and the encrypted settings text.</summary>
Module Example_Public
    Sub Run()
        Console.WriteLine("Today (Persian): " & PM_Date())
        Console.WriteLine("Today in words: " & PM_Date_Horof())
        Console.WriteLine("1250000 in words: " & New Public_Horof().ConvertNumber(1250000, Public_Horof.Exchange.Rial))
        Dim Secret As String = PM_EncryptStr("sa-password", "KeyWord")
        Console.WriteLine("Encrypted: " & Secret & " -> " & PM_DecryptStr(Secret, "KeyWord"))
    End Sub
End Module
