' Stand-in for the Quick Link program, which StartQL starts and which is not part of this project:
' it says that it started, and ends.
Module Program
    Sub Main()
        Console.WriteLine("Quick Link started")
    End Sub
End Module
