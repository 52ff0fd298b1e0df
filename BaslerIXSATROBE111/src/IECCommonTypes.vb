''' <summary>
''' Enumerations from the BE1-11, consistent with IEC nomenclature
''' </summary>
Public Class IECCommonTypes
    Public Enum WindingNumber
        ''' <summary>
        ''' None is -1, so One takes 0 and Two takes 1 as the values count on from it.
        ''' </summary>
        None = -1
        One
        Two
    End Enum

    Public Enum TransformerConnectionType
        None = -1
        WYE
        DAB
        DAC
        ZAB
        ZAC
    End Enum

    Public Enum PolarityType
        Normal
        Reverse
    End Enum

    Public Enum DeltaSelectionType
        None
        DeltaLag
        DeltaLead
    End Enum

    Public Enum DifferentialCircuitType
        Primary
        Secondary
        ''' <summary>
        ''' None here is last and so takes 2, unlike the enums above where None is -1 or 0.
        ''' </summary>
        None
    End Enum

    Public Enum PrimaryWindingType
        None = -1
        ''' <summary>
        ''' Disabled takes 0, WYE 1 and DELTA 2.
        ''' </summary>
        Disabled
        WYE
        DELTA
    End Enum

    Public Enum PhaseRelationshipType
        A
        B
        C
    End Enum

End Class
