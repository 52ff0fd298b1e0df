Imports Basler.IXSATRO.ScreenLibrary

' The members the screens' controllers read through IDGC2020ES: the CEM side of the domain and the
' names of the controls whose enabled state follows it.
Partial Public Class Domain

    Public ReadOnly Property CEM As ICEM Implements IDGC2020ES.CEM
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property CEMGroupCtlName As String Implements IDGC2020ES.CEMGroupCtlName
        Get
            Return "CEMGroup"
        End Get
    End Property

    Public ReadOnly Property EcuCoolantLevelCtlName As String Implements IDGC2020ES.EcuCoolantLevelCtlName
        Get
            Return "EcuCoolantLevel"
        End Get
    End Property

    Public ReadOnly Property DefTank1Level As String Implements IDGC2020ES.DefTank1Level
        Get
            Return "DefTank1Level"
        End Get
    End Property

    Public ReadOnly Property DefTank2Level As String Implements IDGC2020ES.DefTank2Level
        Get
            Return "DefTank2Level"
        End Get
    End Property

End Class
