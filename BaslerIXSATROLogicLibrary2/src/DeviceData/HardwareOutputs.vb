Imports System.Data
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts.HardwareOutput
Imports Basler.IXSATRO.DataLibrary

Namespace DeviceData

    ''' <summary>
    ''' Represents a list of Hardware Outputs for BESTLogicPlus.
    ''' </summary>
    <Serializable()> _
    Friend Class HardwareOutputs

#Region " Properties "

        ''' <summary>
        ''' A list of hardware outputs.
        ''' </summary>
        Public ReadOnly Property Outputs() As ICollection
            Get
                ' AsReadOnly wraps the list, so callers cannot add or remove outputs. Each
                ' HardwareOutput has only read-only fields, so the entries cannot change either.
                Return _outputList.AsReadOnly
            End Get
        End Property
#End Region

#Region " Private Variables "
        Private ReadOnly _outputList As List(Of HardwareOutput)
#End Region

        ''' <summary>
        ''' Creates a list of the valid outputs given the current BESTLogicPlus version and part number.
        ''' </summary>
        ''' <param name="mainDatabase">Database object used to retrieve data from the database.</param>
        Friend Sub New(ByVal mainDatabase As MainDatabase)
            _outputList = New List(Of HardwareOutput)
            LoadHardwareOutputs(mainDatabase)
        End Sub

#Region " Private Functions "

        ''' <summary>
        ''' Loads Hardware Output data based on the current BESTLogicPlus version and part number.
        ''' </summary>
        ''' <param name="mainDatabase">Database object used to retrieve the data from the database.</param>
        Private Sub LoadHardwareOutputs(ByVal mainDatabase As MainDatabase)
            Try
                ' Every row of the table is loaded, in whatever order the reader returns it,
                ' because no ordering column is requested.
                Using reader As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableCommand("LogicHardwareOutputs"))
                    While reader.Read

                        ' The two text columns are converted implicitly into enum parameters. VB
                        ' converts a string to an enum through its numeric value, so these columns
                        ' must hold numeric text. A name such as a member label throws, and the
                        ' error is wrapped below.
                        Dim output As New HardwareOutput(reader("OutputName").ToString,
                                                         reader("OutputType").ToString,
                                                         reader("OutputContacts").ToString)
                        _outputList.Add(output)
                    End While
                End Using
            Catch ex As Exception
                ' Any failure, including a bad row, is rethrown with the database error kept as
                ' InnerException. The constructor then fails, so a partly filled list is never
                ' seen.
                Throw New Exception("Error Loading Hardware Outputs", ex)
            End Try
        End Sub

#End Region

#Region " Structures "

        ''' <summary>
        ''' Represents individual hardware output of BESTLogicPlus.
        ''' </summary>
        <Serializable()> _
        Public Class HardwareOutput

            ''' <summary>
            ''' The name of the hardware output.
            ''' </summary>
            Public ReadOnly Property OutputName() As String
                Get
                    Return _outputName
                End Get
            End Property

            ''' <summary>
            ''' The type of the output.
            ''' </summary>
            Public ReadOnly Property OutputType() As HardwareOutputType
                Get
                    Return _outputType
                End Get
            End Property

            ''' <summary>
            ''' Indicates if the contacts for this output can be configured as NO or NC.
            ''' </summary>
            Public ReadOnly Property ContactType() As OutputContactType
                Get
                    Return _contactType
                End Get
            End Property

            ''' <summary>
            ''' Creates a hardware output object based on the parameters.
            ''' </summary>
            ''' <param name="outputName">The name of the output.</param>
            ''' <param name="outputType">The type of the output.</param>
            ''' <param name="contactType">Identifies if the output type can be configured as NO or NC.</param>
            Friend Sub New(ByVal outputName As String, ByVal outputType As HardwareOutputType, ByVal contactType As OutputContactType)
                _outputName = outputName
                _outputType = outputType
                _contactType = contactType
            End Sub

#Region "Private Fields"

            Private ReadOnly _outputName As String
            Private ReadOnly _outputType As HardwareOutputType
            Private ReadOnly _contactType As OutputContactType

#End Region

        End Class

#End Region

    End Class

End Namespace
