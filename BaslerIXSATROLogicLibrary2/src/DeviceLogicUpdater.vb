' Verifies the device's logic diagram through a new LogicDiagramController built from the three
' stored dependencies. On success it keeps the compiled PLC code and its equation form for callers
' to read through the two read-only properties. Whether to use the load-compile-save level or the
' load-and-compile level depends on whether the result should be saved. On any failure both
' properties are set to empty, so code from an earlier successful call is not left behind.
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports System.Windows.Forms
Imports Basler.IXSATRO.LogicLibrary2.ToolBox
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.UserControls
Imports Northwoods.Go

Imports Basler.IXSATRO.DataLibrary
Imports WeifenLuo.WinFormsUI.Docking
Imports Basler.IXSATRO.CustomControls

Imports Basler.ConfigSettings

Public Class DeviceLogicUpdater

#Region "Properties"

    Private _databaseStrings As DataLibrary.IDatabaseStrings
    Private _databaseFileHandler As DataLibrary.MainDatabaseFileHandler
    Private _deviceLogicRules As IDeviceLogicRules

    Private _plcCode As String
    Public ReadOnly Property PLCCode As String
        Get
            Return _plcCode
        End Get

    End Property

    Private _plcCode_Decoded As String
    Public ReadOnly Property PLCCode_Decoded As String
        Get
            Return _plcCode_Decoded
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New(databaseStrings As DataLibrary.IDatabaseStrings, databaseFileHandler As DataLibrary.MainDatabaseFileHandler, deviceLogicRules As IDeviceLogicRules)
        _databaseStrings = databaseStrings
        _databaseFileHandler = databaseFileHandler
        _deviceLogicRules = deviceLogicRules
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' verificationError is only ever set to True, never reset here, so the caller should pass in
    ''' False. It is flagged only when saveFile is False and the result is PLCVerificationError.
    ''' With saveFile True, every non-success result just returns False.
    ''' </summary>
    Public Function UpdateLogic(Optional saveFile As Boolean = True, Optional ByRef verificationError As Boolean = False) As Boolean
        Dim ret As Boolean = False
        ' A fresh controller is built on each call, so no diagram state carries over between
        ' calls.
        Dim lController As New LogicDiagramController(_databaseStrings, _databaseFileHandler, _deviceLogicRules)

        If saveFile Then
            If lController.VerifyLogicDiagram(LogicDiagramController.VerifyLevelType.LoadCompileandSave) = LogicDiagramController.VerifyResultType.Success Then
                ret = True
            Else
                ret = False
            End If

        Else
            Select Case lController.VerifyLogicDiagram(LogicDiagramController.VerifyLevelType.LoadandCompile)
                Case LogicDiagramController.VerifyResultType.Success
                    ret = True
                Case LogicDiagramController.VerifyResultType.PLCVerificationError
                    ret = False
                    verificationError = True
                Case Else
                    ret = False

            End Select
        End If

        If ret Then
            ' _plcCode must be assigned before the next line, because GenerateEquations decodes
            ' that same string.
            _plcCode = lController.DeviceRules.PLCCode.PLCCode
            _plcCode_Decoded = lController.PLCDecoder.GenerateEquations(_plcCode)
        Else
            _plcCode = String.Empty
            _plcCode_Decoded = String.Empty
        End If

        Return ret
    End Function

#End Region


End Class
