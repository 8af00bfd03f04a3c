#Region "Serialization Binder"

Friend NotInheritable Class PdfContentBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        Dim typeToDeserialize As Type = Nothing

        ' Type.GetType returns Nothing when no type matches.
        typeToDeserialize = System.Type.GetType(String.Format(StringTable.fpr(1630940426), typeName, assemblyName))

        Return typeToDeserialize
    End Function
End Class

#End Region 'Serialization Binder
