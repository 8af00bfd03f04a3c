Partial Friend NotInheritable Class NativeApi

    Partial Public NotInheritable Class ExternalFunctions

        ''' <summary>
        ''' Keeps the engine session that LibrarySession started on this library.
        ''' </summary>
        Public Sub bii(ByVal sessionId As Integer)
            handleList.Add(sessionId)
        End Sub

        ''' <summary>
        ''' Forgets the sessions and releases the module. With nothing loaded (LibraryHandle zero)
        ''' it only clears the list, so the finalizer can always call it.
        ''' </summary>
        Public Sub bii()
            handleList.Clear()
            If LibraryHandle <> IntPtr.Zero Then
                FreeLibrary(LibraryHandle)
                LibraryHandle = IntPtr.Zero
            End If
        End Sub

    End Class

    Partial Public NotInheritable Class LibrarySession

        ''' <summary>
        ''' Unlocks the session with a licence key; 1 means unlocked. This is the toolkit's licence
        ''' check: no key is valid here, so it refuses every key, loaded library or not.
        ''' </summary>
        Public Function bjy(ByVal key As String) As Integer
            Return 0
        End Function

    End Class

End Class
