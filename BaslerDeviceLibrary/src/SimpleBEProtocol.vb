Imports Basler.Communications

''' <summary>
''' This class represents an extremely basic binary encoded protocol
''' (esque) protocol that can be used to create a IXSATRO-based application
''' for any Basler device that has a binary encode protocol.
''' 1.) It is compatible.
''' 2.) It will not handle some of the lower-level communications as of yet.
''' For information on methods that are not virtual, review BaseProtocol.vb.
''' </summary>
Public Class SimpleBEProtocol
    Inherits BaseBEProtocol

#Region " SimpleBEProtocol Methods "
    ''' <summary>
    ''' See base class information.
    ''' </summary>
    ''' <param name="errorCodeValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetErrorCode(ByVal errorCodeValue As Integer) As ErrorCodeCollection.ErrorCode
        ' No error codes are defined, so every lookup gives Nothing and callers must handle a
        ' missing ErrorCode.
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns an empty string; must be overriden.
    ''' </summary>
    ''' <param name="key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetSettingName(ByVal key As String) As String
        ' No key-to-name table exists here, so consoles show an empty setting name.
        Return ""
    End Function

    ''' <summary>
    ''' Saves the given data to th active or permanent memory.
    ''' </summary>
    ''' <param name="data"></param>
    ''' <remarks></remarks>
    Public Overrides Sub SaveDataToMemory(ByVal data() As SendDataEventArgs.DeviceData)
        ' Nothing is written to any memory, so the call has no effect.
        Return
    End Sub

    ''' <summary>
    ''' Prompts for a logon to this Protocol.
    ''' </summary>
    ''' <param name="owner"></param>
    ''' <param name="e"></param>
    ''' <param name="promptText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function PromptForLogOn(ByVal owner As ContainerControl, ByVal e As RequestEventArgs, Optional ByVal promptText As String = "*EMPTY*") As Boolean
        ' Always reports that no logon took place.
        Return False
    End Function
#End Region

End Class
