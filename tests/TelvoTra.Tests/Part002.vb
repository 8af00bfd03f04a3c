''' <summary>
''' Part 002's TelvoTra.Utils.CFileHelper shares its full name with part 001's, so the tests reach
''' it late-bound through its own assembly.
''' </summary>
Friend Module Part002
    Friend ReadOnly CFileHelper002 As Object = Activator.CreateInstance(GetType(TelvoTra.Utils.CLog).Assembly.GetType("TelvoTra.Utils.CFileHelper", True))
End Module
