Partial Friend NotInheritable Class NativeInterop

    Partial Public NotInheritable Class NativeLibrary

        ''' <summary>
        ''' Makes id, as Function064 returned it, the current instance: the last in the list.
        ''' </summary>
        Friend Sub SelectInstance(ByVal id As Integer)
            instanceIds.Remove(id)
            instanceIds.Add(id)
        End Sub

        ''' <summary>
        ''' Forgets the instances and frees the module. A library that never loaded (handle zero)
        ''' calls nothing native, so the finalizer can always run it.
        ''' </summary>
        Friend Sub ReleaseLibrary()
            instanceIds.Clear()
            If libraryHandle <> System.IntPtr.Zero Then
                FreeLibrary(libraryHandle)
                libraryHandle = System.IntPtr.Zero
            End If
        End Sub

    End Class

End Class
