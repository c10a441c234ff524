' Stand-in for the RUU, the program that flashes the phone. It flashes nothing: it prints the option
' and the NBH file it was given, with that file's size, appends the same line to RUU.log beside
' itself, and ends with 0.
Module RUU

    Sub Main(ByVal args() As String)
        Dim line As String = String.Join(" ", args)
        If args.Length > 1 Then line &= " (" & New IO.FileInfo(args(1)).Length & " bytes)"
        Console.WriteLine(line)
        IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RUU.log"), line & Environment.NewLine)
    End Sub

End Module
