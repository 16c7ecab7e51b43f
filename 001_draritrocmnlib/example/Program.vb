''' <summary>
''' The library's example: checks the licence key given on the command line with KeyDecoder.
''' </summary>
Module Program

    Function Main(args As String()) As Integer
        If args.Length <> 1 Then
            Console.WriteLine("usage: keycheck.exe KEY")
            Return 2
        End If
        If New draritro.cmnlib.KeyDecoder().DecordKey(args(0)) Then
            Console.WriteLine("accepted: " & args(0))
            Return 0
        End If
        Console.WriteLine("refused: " & args(0))
        Return 1
    End Function

End Module
