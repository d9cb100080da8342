' Fetches the GL head codes for the unique ID given on the command line and prints the three slots.
Module Program
    Sub Main(args As String())
        For Each StrSlot In New DAL_GLHeadCode().FnFetchHeadDetl(args(0))
            Console.WriteLine(StrSlot)
        Next
    End Sub
End Module
