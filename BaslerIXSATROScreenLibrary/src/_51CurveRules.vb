' Reads, edits, sends and reloads numbered table curves for over-current, over-voltage or
' under-voltage use. Each curve number has a pickup curve and a reset curve, and each of those has
' X and Y point lists. Every operation builds setting names from the curve number, pickup or
' reset, axis and curve type. It also picks one of four point keys by pickup or reset and by axis,
' and hands both to a shared BaseCurveRules helper. Reading starts each transfer with the output
' key, while editing and sending use the input key. Editing and loading also pick one of six range
' checks from pickup or reset and the curve type.
Imports System.Xml
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.DeviceLibrary.StringUtils
Imports Basler.Utilities
Imports Basler.TracerX

''' <summary>
''' Built with one device's transfer keys. numCurves sets how many curve numbers
''' AccessAll51TableCurves walks, and each number stands for a pickup curve and a reset curve.
''' </summary>
Public Class _51CurveRules

    ' Log for this class.
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.ScreenLibrary._51CurveRules")

    'The number of points that the 51 curve can input must match what the Labview code allows.
    Friend Const MAX_NUM_51_TABLE_CURVE_PTS As Integer = 40

    'keep two copies of the 51 Table Curve setting file headers. (reset and pickup parts)
    Protected Const SETTING_51CURVE_HEADER As String = "TableCurve"
    ''' <summary>
    ''' Over-voltage and under-voltage curve names use these headers instead of
    ''' SETTING_51CURVE_HEADER; GetTableCurveName makes the choice.
    ''' </summary>
    Protected Const SETTING_OVERVOLTCURVE_HEADER As String = "OverVoltTableCurve"
    Protected Const SETTING_UNDERVOLTCURVE_HEADER As String = "UnderVoltTableCurve"

    Private _baseCurveRules As BaseCurveRules
    Private _app As IApplication
    Private _startCurveInputKey As String
    Private _startCurveOutputKey As String
    ''' <summary>
    ''' The four point keys split by reset versus pickup, where pickup uses the Trip keys, and by
    ''' axis, where X uses the Mop keys and Y the Time keys. GetTableCurveKey chooses among them.
    ''' </summary>
    Private _inputResetMopPointKey As String
    Private _inputTripMopPointKey As String
    Private _inputResetTimePointKey As String
    Private _inputTripTimePointKey As String
    Private _numCurves As Integer

    Public Sub New(ByVal app As IApplication, ByVal startCurveInputKey As String, ByVal startCurveOutputKey As String, ByVal inputResetMopPointKey As String, ByVal inputTripMopPointKey As String, ByVal inputResetTimePointKey As String, ByVal inputTripTimePointKey As String, ByVal numCurves As Integer)
        _app = app
        _startCurveInputKey = startCurveInputKey
        _startCurveOutputKey = startCurveOutputKey
        _inputResetMopPointKey = inputResetMopPointKey
        _inputTripMopPointKey = inputTripMopPointKey
        _inputResetTimePointKey = inputResetTimePointKey
        _inputTripTimePointKey = inputTripTimePointKey
        _numCurves = numCurves
        _baseCurveRules = New BaseCurveRules(app)
    End Sub

    ''' <summary>
    ''' Handles curve numbers 1 to _numCurves in order, doing each number's pickup curve before its
    ''' reset curve. It reads for View access and edits for any other access type. The first failure
    ''' ends the loop and returns False, so a failed pickup also skips that number's reset curve and
    ''' every later number. One curveType, OverCurrent by default, applies to every curve in the
    ''' call.
    ''' </summary>
    Public Function AccessAll51TableCurves(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByVal settings As SettingsCollection, Optional ByVal curveType As ICustomCurveApp.TimeCurveTypeEnum = ICustomCurveApp.TimeCurveTypeEnum.OverCurrent) As Boolean
        Dim success As Boolean = True

        status.UpdateMessage1(String.Format(ml_string(572, "Accessing Table Curves ({0})"), accessType.ToString))
        status.ResetProgressIndication()
        status.UpdateProgressStep(1)
        ' Each curve number takes two progress steps, pickup then reset, so the maximum is
        ' twice _numCurves.
        status.UpdateProgressMax(2 * _numCurves)
        If accessType = ISecurity.AccessType.View Then
            ' A Nothing settings argument is replaced by the settings the application already
            ' loaded from its settings file data.
            If settings Is Nothing Then
                settings = _app.Dac.SettingsFileData.Settings
            End If


            For curveNum As Integer = 1 To _numCurves
                ' False selects the pickup curve. StartCurveTransmission is therefore sent twice
                ' per curve number, once before each half.
                If Not Read51TableCurve(curveNum, False, settings, curveType) Then
                    success = False
                    Exit For
                End If
                status.PerformProgressStep()
                If Not Read51TableCurve(curveNum, True, settings, curveType) Then
                    success = False
                    Exit For
                End If
                status.PerformProgressStep()

            Next
        Else
            For curveNum As Integer = 1 To _numCurves
                If Not Edit51TableCurve(curveNum, False, curveType) Then
                    success = False
                    Exit For
                End If
                status.PerformProgressStep()
                If Not Edit51TableCurve(curveNum, True, curveType) Then
                    success = False
                    Exit For
                End If
                status.PerformProgressStep()

            Next
        End If

        Return success

    End Function

    ''' <summary>
    ''' Sends one pickup or reset curve, starting with the input key and the table number as text.
    ''' For example, tableNum 3 with isResetCurve True and OverCurrent gives the names
    ''' TableCurve3.Reset.X and TableCurve3.Reset.Y, with the reset Mop key for X and the reset Time
    ''' key for Y.
    ''' </summary>
    Public Function SendAndSave51Curve(ByVal tableNum As Integer, ByVal isResetCurve As Boolean, ByVal points As ZEDGRAPH.PointPairList, ByVal sendAndSaveDel As BaseDomain.SendAndSaveDelegate, ByVal totalPoints As Integer, ByVal invalidValue As String, Optional ByVal curveType As ICustomCurveApp.TimeCurveTypeEnum = ICustomCurveApp.TimeCurveTypeEnum.OverCurrent) As Boolean

        Dim xKey As String = GetTableCurveKey(isResetCurve, True)
        Dim yKey As String = GetTableCurveKey(isResetCurve, False)

        Dim xName As String = GetTableCurveName(tableNum, True, isResetCurve, curveType)
        Dim yName As String = GetTableCurveName(tableNum, False, isResetCurve, curveType)

        Return _baseCurveRules.SendAndSaveCurve(_startCurveInputKey, CStr(tableNum), xKey, xName, yKey, yName, points, sendAndSaveDel, totalPoints, invalidValue)

    End Function

    ''' <summary>
    ''' Rebuilds one curve from values already in memory. The validator chosen here matches the one
    ''' Edit51TableCurve picks for the same curve, so points are judged the same way on both paths.
    ''' </summary>
    Public Function Load51CurveFromMemory(ByVal tableNum As Integer, ByVal isResetCurve As Boolean, ByVal tagInfo As String, Optional ByVal curveType As ICustomCurveApp.TimeCurveTypeEnum = ICustomCurveApp.TimeCurveTypeEnum.OverCurrent) As ZEDGRAPH.PointPairList

        Dim xName As String = GetTableCurveName(tableNum, True, isResetCurve, curveType)
        Dim yName As String = GetTableCurveName(tableNum, False, isResetCurve, curveType)

        Dim dlg As BaseCurveRules.IsPointValidDel
        If isResetCurve = True Then     'SET THE INVALID POINT DELEGATE.
            If curveType = ICustomCurveApp.TimeCurveTypeEnum.OverCurrent Then
                dlg = AddressOf IsResetPointValid
            ElseIf curveType = ICustomCurveApp.TimeCurveTypeEnum.OverVoltage Then
                dlg = AddressOf IsOverVoltResetPointValid
            Else
                ' Any curve type other than OverCurrent or OverVoltage ends up here, while
                ' GetTableCurveName gives such a type the plain TableCurve header.
                dlg = AddressOf IsUnderVoltResetPointValid
            End If
        Else

            If curveType = ICustomCurveApp.TimeCurveTypeEnum.OverCurrent Then
                dlg = AddressOf IsPickupPointValid
            ElseIf curveType = ICustomCurveApp.TimeCurveTypeEnum.OverVoltage Then
                dlg = AddressOf IsOverVoltPickupPointValid
            Else
                dlg = AddressOf IsUnderVoltPickupPointValid
            End If
        End If
        Return BaseCurveRules.LoadCurveFromMemory(xName, yName, _app, "0", tagInfo, tableNum, dlg)

    End Function

    ''' <summary>
    ''' Writes a verbose log entry and returns False when the input transmission cannot be started
    ''' for this curve number. Otherwise it edits at most MAX_NUM_51_TABLE_CURVE_PTS points, checked
    ''' by the validator chosen from isResetCurve and curveType.
    ''' </summary>
    Private Function Edit51TableCurve(ByVal curveNumber As Integer, ByVal isResetCurve As Boolean, Optional ByVal curveType As ICustomCurveApp.TimeCurveTypeEnum = ICustomCurveApp.TimeCurveTypeEnum.OverCurrent) As Boolean
        Dim success As Boolean = True

        If _baseCurveRules.StartCurveTransmission(_startCurveInputKey, curveNumber.ToString()) = True Then
            Dim xKey As String = GetTableCurveKey(isResetCurve, True)
            Dim yKey As String = GetTableCurveKey(isResetCurve, False)

            Dim xName As String = String.Empty
            Dim yName As String = String.Empty
            xName = GetTableCurveName(curveNumber, True, isResetCurve, curveType)
            yName = GetTableCurveName(curveNumber, False, isResetCurve, curveType)

            Dim dlg As BaseCurveRules.IsPointValidDel
            If isResetCurve = True Then     'SET THE INVALID POINT DELEGATE.
                If curveType = ICustomCurveApp.TimeCurveTypeEnum.OverCurrent Then
                    dlg = AddressOf IsResetPointValid
                ElseIf curveType = ICustomCurveApp.TimeCurveTypeEnum.OverVoltage Then
                    dlg = AddressOf IsOverVoltResetPointValid
                Else
                    dlg = AddressOf IsUnderVoltResetPointValid
                End If
            Else
                If curveType = ICustomCurveApp.TimeCurveTypeEnum.OverCurrent Then
                    dlg = AddressOf IsPickupPointValid
                ElseIf curveType = ICustomCurveApp.TimeCurveTypeEnum.OverVoltage Then
                    dlg = AddressOf IsOverVoltPickupPointValid
                Else
                    dlg = AddressOf IsUnderVoltPickupPointValid
                End If
            End If
            success = _baseCurveRules.EditCurvePoints(xKey, xName, yKey, yName, MAX_NUM_51_TABLE_CURVE_PTS, curveNumber, dlg)

        Else
            log.Verbose("Failed sending StartCurveTransmission")
            success = False
        End If

        Return success
    End Function

    ''' <summary>
    ''' Read a custom curve for a given curve number
    ''' </summary>
    ''' <param name="curveNumber">Curve to be read</param>
    ''' <returns>True if successful, false if there was an exception</returns>
    ''' <remarks></remarks>
    Private Function Read51TableCurve(ByVal curveNumber As Integer, ByVal isResetCurve As Boolean, ByVal settings As SettingsCollection, ByVal curveType As ICustomCurveApp.TimeCurveTypeEnum) As Boolean
        ' Reading uses the output key, unlike editing and sending. A refused start returns False
        ' without the log entry that Edit51TableCurve writes. No point validator is passed; the
        ' settings collection goes to ReadCurvePoints instead.
        Dim success As Boolean = True

        If _baseCurveRules.StartCurveTransmission(_startCurveOutputKey, curveNumber.ToString()) = True Then

            Dim xKey As String = GetTableCurveKey(isResetCurve, True)
            Dim yKey As String = GetTableCurveKey(isResetCurve, False)

            Dim xName As String = String.Empty
            Dim yName As String = String.Empty
            xName = GetTableCurveName(curveNumber, True, isResetCurve, curveType)
            yName = GetTableCurveName(curveNumber, False, isResetCurve, curveType)

            success = _baseCurveRules.ReadCurvePoints(xKey, xName, yKey, yName, MAX_NUM_51_TABLE_CURVE_PTS, settings)
        Else
            success = False
        End If
        Return success
    End Function

    ''' <summary>
    ''' Returns the 51 table curve name given the custom 51 curve number for XML parsing and Labview messages.
    ''' </summary>
    ''' <param name="_51CustomCurveNumber"></param>
    ''' <param name="isXAxis"></param>
    ''' <param name="isResetCurve"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetTableCurveName(ByVal _51CustomCurveNumber As Integer, ByVal isXAxis As Boolean, ByVal isResetCurve As Boolean, ByVal curveType As ICustomCurveApp.TimeCurveTypeEnum) As String
        ' The name is built as header, curve number, Reset or Pickup, then X or Y. OverVoltage and
        ' UnderVoltage swap the header, and any other type keeps TableCurve. For example, number
        ' 2, X axis, reset and OverVoltage give OverVoltTableCurve2.Reset.X, while number 1, Y
        ' axis, pickup and OverCurrent give TableCurve1.Pickup.Y. The number is inserted as given,
        ' with no range check.
        Dim resetPickup As String = CStr(IIf(isResetCurve = True, "Reset", "Pickup"))
        Dim xOrY As String = CStr(IIf(isXAxis = True, "X", "Y"))
        'return the overvolt or undervolt setting name for those curve types
        Dim settingHeader As String = SETTING_51CURVE_HEADER
        If curveType = ICustomCurveApp.TimeCurveTypeEnum.OverVoltage Then
            settingHeader = SETTING_OVERVOLTCURVE_HEADER
        ElseIf curveType = ICustomCurveApp.TimeCurveTypeEnum.UnderVoltage Then
            settingHeader = SETTING_UNDERVOLTCURVE_HEADER
        End If
        Return String.Format("{0}{1}.{2}.{3}", settingHeader, _51CustomCurveNumber, resetPickup, xOrY)

    End Function

    ''' <summary>
    ''' Returns the 51 table curve key given the custom 51 curve
    ''' </summary>
    ''' <param name="isResetCurve"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTableCurveKey(ByVal isResetCurve As Boolean, ByVal isXAxis As Boolean) As String
        ' The keys do not depend on the curve number; StartCurveTransmission sets the curve
        ' beforehand. On the X axis, reset gives _inputResetMopPointKey and pickup gives
        ' _inputTripMopPointKey. On the Y axis, reset gives _inputResetTimePointKey and pickup
        ' gives _inputTripTimePointKey.
        If isXAxis = True Then
            Return CStr(IIf(isResetCurve = True, _inputResetMopPointKey, _inputTripMopPointKey))
        End If
        Return CStr(IIf(isResetCurve = True, _inputResetTimePointKey, _inputTripTimePointKey))
    End Function

    ''' <summary>
    ''' Pickup validator for over-current curves. If the application implements ICustomCurveApp, a
    ''' point passes only when X and Y both fall inside this curve number's _51PickupCurve axis
    ''' ranges, limits included. For a Y range of 0.1 to 10, Y = 10 passes and 10.01 fails.
    ''' Otherwise any point whose two coordinates are both nonzero passes, so (1.5, 0) fails.
    ''' </summary>
    Private Function IsPickupPointValid(curveNumber As Integer, xValue As Double, yValue As Double) As Boolean
        Dim valid As Boolean = False
        If TypeOf _app Is ICustomCurveApp Then
            Dim xRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum._51PickupCurve, curveNumber, ICustomCurveApp.AxisEnum.XAxis)
            Dim yRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum._51PickupCurve, curveNumber, ICustomCurveApp.AxisEnum.YAxis)
            If xValue >= xRange.Minimum _
                AndAlso xValue <= xRange.Maximum _
                AndAlso yValue >= yRange.Minimum _
                AndAlso yValue <= yRange.Maximum Then
                valid = True
            End If
        ElseIf xValue <> 0 AndAlso yValue <> 0 Then
            valid = True
        End If

        Return valid
    End Function

    ''' <summary>
    ''' Applies the same rule as IsPickupPointValid, but against the _51ResetCurve ranges. This
    ''' validator and the four after it differ from IsPickupPointValid only in the
    ''' TableCurveTypeEnum value used to look up the ranges.
    ''' </summary>
    Private Function IsResetPointValid(curveNumber As Integer, xValue As Double, yValue As Double) As Boolean
        Dim valid As Boolean = False
        If TypeOf _app Is ICustomCurveApp Then
            Dim xRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum._51ResetCurve, curveNumber, ICustomCurveApp.AxisEnum.XAxis)
            Dim yRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum._51ResetCurve, curveNumber, ICustomCurveApp.AxisEnum.YAxis)
            If xValue >= xRange.Minimum _
                AndAlso xValue <= xRange.Maximum _
                AndAlso yValue >= yRange.Minimum _
                AndAlso yValue <= yRange.Maximum Then
                valid = True
            End If
        ElseIf xValue <> 0 AndAlso yValue <> 0 Then
            valid = True
        End If

        Return valid
    End Function
    ''' <summary>
    ''' Chosen when curveType is OverVoltage and the curve is a pickup curve; it checks against the
    ''' OverVoltPickupCurve ranges.
    ''' </summary>
    Private Function IsOverVoltPickupPointValid(curveNumber As Integer, xValue As Double, yValue As Double) As Boolean
        Dim valid As Boolean = False
        If TypeOf _app Is ICustomCurveApp Then
            Dim xRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.OverVoltPickupCurve, curveNumber, ICustomCurveApp.AxisEnum.XAxis)
            Dim yRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.OverVoltPickupCurve, curveNumber, ICustomCurveApp.AxisEnum.YAxis)
            If xValue >= xRange.Minimum _
                AndAlso xValue <= xRange.Maximum _
                AndAlso yValue >= yRange.Minimum _
                AndAlso yValue <= yRange.Maximum Then
                valid = True
            End If
        ElseIf xValue <> 0 AndAlso yValue <> 0 Then
            valid = True
        End If

        Return valid
    End Function

    ''' <summary>
    ''' Chosen when curveType is OverVoltage and the curve is a reset curve; it checks against the
    ''' OverVoltResetCurve ranges.
    ''' </summary>
    Private Function IsOverVoltResetPointValid(curveNumber As Integer, xValue As Double, yValue As Double) As Boolean
        Dim valid As Boolean = False
        If TypeOf _app Is ICustomCurveApp Then
            Dim xRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.OverVoltResetCurve, curveNumber, ICustomCurveApp.AxisEnum.XAxis)
            Dim yRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.OverVoltResetCurve, curveNumber, ICustomCurveApp.AxisEnum.YAxis)
            If xValue >= xRange.Minimum _
                AndAlso xValue <= xRange.Maximum _
                AndAlso yValue >= yRange.Minimum _
                AndAlso yValue <= yRange.Maximum Then
                valid = True
            End If
        ElseIf xValue <> 0 AndAlso yValue <> 0 Then
            valid = True
        End If

        Return valid
    End Function
    ''' <summary>
    ''' Checks against the UnderVoltPickupCurve ranges. It is the pickup validator for UnderVoltage
    ''' and for any curve type other than OverCurrent and OverVoltage.
    ''' </summary>
    Private Function IsUnderVoltPickupPointValid(curveNumber As Integer, xValue As Double, yValue As Double) As Boolean
        Dim valid As Boolean = False
        If TypeOf _app Is ICustomCurveApp Then
            Dim xRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.UnderVoltPickupCurve, curveNumber, ICustomCurveApp.AxisEnum.XAxis)
            Dim yRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.UnderVoltPickupCurve, curveNumber, ICustomCurveApp.AxisEnum.YAxis)
            If xValue >= xRange.Minimum _
                AndAlso xValue <= xRange.Maximum _
                AndAlso yValue >= yRange.Minimum _
                AndAlso yValue <= yRange.Maximum Then
                valid = True
            End If
        ElseIf xValue <> 0 AndAlso yValue <> 0 Then
            valid = True
        End If

        Return valid
    End Function

    ''' <summary>
    ''' Checks against the UnderVoltResetCurve ranges and serves reset curves of any type other than
    ''' OverCurrent and OverVoltage. Without ICustomCurveApp, a point with a zero coordinate, such
    ''' as (0, 2), is still rejected.
    ''' </summary>
    Private Function IsUnderVoltResetPointValid(curveNumber As Integer, xValue As Double, yValue As Double) As Boolean
        Dim valid As Boolean = False
        If TypeOf _app Is ICustomCurveApp Then
            Dim xRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.UnderVoltResetCurve, curveNumber, ICustomCurveApp.AxisEnum.XAxis)
            Dim yRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.UnderVoltResetCurve, curveNumber, ICustomCurveApp.AxisEnum.YAxis)
            If xValue >= xRange.Minimum _
                AndAlso xValue <= xRange.Maximum _
                AndAlso yValue >= yRange.Minimum _
                AndAlso yValue <= yRange.Maximum Then
                valid = True
            End If
        ElseIf xValue <> 0 AndAlso yValue <> 0 Then
            valid = True
        End If

        Return valid
    End Function
End Class
