''' <summary>
''' The logic designer's data-changed events and their delegate types; because the interface is
''' Friend, they are usable only inside this assembly.
''' </summary>
Friend Interface ILogicEvents


#Region " Delegates "

    ''' <summary>
    ''' Handles the PLC Code Data Changed event
    ''' </summary>
    ''' <param name="plcCode"></param>
    ''' <remarks></remarks>
    Delegate Sub PLCCodeDataChangedEventHandler(ByVal plcCode As String)

    ''' <summary>
    ''' Delegate for the BPIDataChangedEventHandler
    ''' </summary>
    ''' <param name="data"></param>
    ''' <remarks></remarks>
    Delegate Sub BPIDataChangedEventHandler(ByVal data As BPICollection)



    ''' <summary>
    ''' For letting the screen know it may be time to update the PLC code view control
    ''' </summary>
    Delegate Sub UpdatePLCCodeDataViewEventHandler(ByVal compilerData As ICompilerData, _
                                                   ByVal plcDecoder As LogicCompiler2.PLCDecoder)

#End Region

    Event BPIDataChanged As BPIDataChangedEventHandler
    Event PLCCodeDataChanged As PLCCodeDataChangedEventHandler
    Event UpdatePLCCodeDataView As UpdatePLCCodeDataViewEventHandler

End Interface
