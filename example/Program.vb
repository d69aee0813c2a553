' Prints the four encodings of each digit string given on the command line.
Module Program
    Sub Main(ByVal args As String())
        Dim Codigo As New StrNet2de5Int.cStrNet2de5Int
        For Each Digitos As String In args
            Console.WriteLine(Digitos)
            Console.WriteLine("  Cod2de5Int: " & Codigo.Cod2de5Int(Digitos))
            Console.WriteLine("  Cod2de5IntMod10: " & Codigo.Cod2de5IntMod10(Digitos))
            Console.WriteLine("  Cod2de5IntMod11Base7: " & Codigo.Cod2de5IntMod11Base7(Digitos))
            Console.WriteLine("  Cod2de5IntMod11Base9: " & Codigo.Cod2de5IntMod11Base9(Digitos))
        Next
    End Sub
End Module
