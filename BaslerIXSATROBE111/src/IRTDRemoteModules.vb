Option Explicit On
Option Strict On

''' <summary>
''' Provides strings used to build some of the remote module settings
''' </summary>
Public Interface IRTDRemoteModules
    ''' <summary>
    ''' Strings used to populate the Remote Module 1 Analog Tab Groupbox labels
    ''' </summary>
    ReadOnly Property Module1AnalogInputLabels() As String()
    ''' <summary>
    ''' Strings used to populate the Remote Module 1 Analog Output Tab Groupbox Labels
    ''' </summary>
    ReadOnly Property Module1AnalogOutputLables() As String()

    ''' <summary>
    ''' Strings used to populate the Remote Module 2 Analog Tab Groupbox labels
    ''' </summary>
    ReadOnly Property Module2AnalogInputLabels() As String()
    ''' <summary>
    ''' Strings used to populate the Remote Module 2 Analog Output Tab Groupbox labels
    ''' </summary>
    ReadOnly Property Module2AnalogOutputLables() As String()

    ''' <summary>
    ''' Strings used to populare the RTD Tab(s) Groupbox labels
    ''' </summary>
    ReadOnly Property RTDGroupLabels() As String()

    ''' <summary>
    ''' Declaration order gives Voltage the value 0 and Current the value 1; the four type arrays
    ''' below hold these values, so reordering the members changes what every stored entry means.
    ''' </summary>
    Enum AnalogTypes
        Voltage
        Current
    End Enum
    ''' <summary>
    ''' Array of Remote Module 1 Analog Input Types
    ''' </summary>
    ReadOnly Property Module1AnalogInputTypes() As AnalogTypes()
    ''' <summary>
    ''' Array of Remote Module 1 Analog Output Types
    ''' </summary>
    ReadOnly Property Module1AnalogOutputTypes() As AnalogTypes()
    ''' <summary>
    ''' Array of Remote Module 2 Analog Input Types
    ''' </summary>
    ReadOnly Property Module2AnalogInputTypes() As AnalogTypes()
    ''' <summary>
    ''' Array of Remote Module 2 Analog Output Types
    ''' </summary>
    ReadOnly Property Module2AnalogOutputTypes() As AnalogTypes()

End Interface
