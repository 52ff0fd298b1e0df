' Hidden ports that keep the connection-required flag but are left out of printing. The input can
' never end a link, and the output can never start one.
Namespace BaslerGoObjects
    <Serializable()> _
    Public Class InvisibleInputPort
        Inherits BaseInputPort

        Public Sub New(ByVal connectionRequired As Boolean)
            MyBase.New(connectionRequired)
            IsValidTo = False
            Printable = False
        End Sub
    End Class

    <Serializable()> _
    Public Class InvisibleOutputPort
        Inherits BaseOutputPort

        Public Sub New(ByVal connectionRequired As Boolean)
            MyBase.New(connectionRequired)
            IsValidFrom = False
            Printable = False
        End Sub
    End Class
End Namespace
