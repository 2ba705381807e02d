''' <summary>
''' Parses two command-line digit strings as Verylong values and prints their sum, then product.
''' </summary>
Module Program
    Sub Main(args As String())
        Dim a As New Verylong()
        Dim b As New Verylong()
        a.Value = args(0)
        b.Value = args(1)
        Console.WriteLine((a + b).Value)
        Console.WriteLine((a * b).Value)
    End Sub
End Module
