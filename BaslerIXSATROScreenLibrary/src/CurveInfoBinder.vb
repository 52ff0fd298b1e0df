''' <summary>
''' Redirects deserialization of any type name containing the DGC_2020 BaseSenderCurveController to
''' the ScreenLibrary namespace in the executing assembly. All other names resolve with their given
''' assembly.
''' </summary>
Friend NotInheritable Class CurveInfoBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        If typeName.Contains("Basler.IXSATRO.DGC_2020.BaseSenderCurveController") Then
            typeName = typeName.Replace("DGC_2020", "ScreenLibrary")
            assemblyName = Reflection.Assembly.GetExecutingAssembly().FullName
        End If
        Return Type.GetType(String.Format("{0}, {1}", typeName, assemblyName))
    End Function
End Class
