#If Config <> "" Then
<Assembly: System.Reflection.AssemblyConfiguration(Config)>
#End If
<Assembly: System.Reflection.AssemblyCopyright("Copyright ©  2011")>
