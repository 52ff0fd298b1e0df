' Reads, edits, sends and reloads thermal curves one curve at a time, and hands the transfer work
' to a shared BaseCurveRules helper. Each operation turns the 1-based curve number into setting
' names for the X and Y point lists. It also takes the X and Y point keys given to the
' constructor, which are the same for every curve, and passes both pairs to the helper. Viewing
' starts each transfer with the output key and reads the points. Editing and sending use the input
' key. Editing and loading check each point with IsPointValid.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.DeviceLibrary.StringUtils
Imports Basler.Utilities
Imports System.Linq

''' <summary>
''' Built with one device's transfer keys. numCurves must not exceed the five entries in
''' ThermalCurveHeader, because curve names are built by indexing that array.
''' </summary>
Public Class ThermalCurveRules

    'The number of points that the Thermal curve can input must match what the Labview code allows.
    Friend Const MAX_NUM_CURVE_PTS As Integer = 40

    'Curve header labels in setting file, must match the naming convesion of the thermal curves in the DAC file
    Protected ThermalCurveHeader As String() = {"ThermalCurve.CurveA", "ThermalCurve.CurveB", "ThermalCurve.CurveC", "ThermalCurve.Rotor", "ThermalCurve.RTDBias"}
    ''' <summary>
    ''' Created from the same application object, it does the start, read, edit and send work for
    ''' every method here.
    ''' </summary>
    Private _baseCurveRules As BaseCurveRules
    Private _app As IApplication
    Private _startCurveInputKey As String
    Private _startCurveOutputKey As String
    Private _inputThermalXPointKey As String
    Private _inputThermalYPointKey As String
    Private _numCurves As Integer

    Public Sub New(ByVal app As IApplication, ByVal startCurveInputKey As String, ByVal startCurveOutputKey As String, ByVal inputThermalXPointKey As String, ByVal inputThermalYPointKey As String, ByVal numCurves As Integer)
        _app = app
        _startCurveInputKey = startCurveInputKey
        _startCurveOutputKey = startCurveOutputKey
        _inputThermalXPointKey = inputThermalXPointKey
        _inputThermalYPointKey = inputThermalYPointKey
        _numCurves = numCurves
        _baseCurveRules = New BaseCurveRules(app)
    End Sub

    ''' <summary>
    ''' Goes through curves 1 to _numCurves in order: it reads them for View access and edits them
    ''' for any other access type. It returns False at the first curve that fails and leaves the
    ''' later curves untouched. The progress bar is sized to six steps and moves one step per
    ''' completed curve, so a failed curve adds no step.
    ''' </summary>
    Public Function AccessAllThermalCurves(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByVal settings As SettingsCollection) As Boolean
        Dim success As Boolean = True

        status.UpdateMessage1(String.Format(ml_string(4283, "Accessing Thermal Curves ({0})"), accessType.ToString))
        status.ResetProgressIndication()
        status.UpdateProgressStep(1)
        status.UpdateProgressMax(6)
        If accessType = ISecurity.AccessType.View Then
            ' With no settings passed, reading uses the settings collection the application
            ' already holds from its settings file data.
            If settings Is Nothing Then
                settings = _app.Dac.SettingsFileData.Settings
            End If

            For curveNum As Integer = 1 To _numCurves
                If Not ReadThermalCurves(curveNum, settings) Then
                    success = False
                    Exit For
                End If
                status.PerformProgressStep()
            Next

        Else
            For curveNum As Integer = 1 To _numCurves
                If Not EditThermalCurves(curveNum) Then
                    success = False
                    Exit For
                End If
                status.PerformProgressStep()
            Next
        End If

        Return success

    End Function

    ''' <summary>
    ''' Sends a whole point list for one table, starting with the input key and the table number as
    ''' text. The keys are the same for every curve, so only the names tell curves apart. For
    ''' example, tableNum 2 gives ThermalCurve.CurveB.X and ThermalCurve.CurveB.Y.
    ''' </summary>
    Public Function SendAndSaveThermalCurve(ByVal tableNum As Integer, ByVal points As ZEDGRAPH.PointPairList, ByVal sendAndSaveDel As BaseDomain.SendAndSaveDelegate, ByVal totalPoints As Integer, ByVal invalidValue As String) As Boolean

        Dim xKey As String = GetThermalCurveKey(True)
        Dim yKey As String = GetThermalCurveKey(False)

        Dim xName As String = GetThermalCurveName(tableNum, True)
        Dim yName As String = GetThermalCurveName(tableNum, False)

        Return _baseCurveRules.SendAndSaveCurve(_startCurveInputKey, CStr(tableNum), xKey, xName, yKey, yName, points, sendAndSaveDel, totalPoints, invalidValue)

    End Function

    ''' <summary>
    ''' Rebuilds one curve from values already in memory. The same number picks the setting names
    ''' and is passed to the helper together with IsPointValid.
    ''' </summary>
    Public Function LoadThermalCurveFromMemory(ByVal tableCurveNum As Integer, ByVal tagInfo As String) As ZEDGRAPH.PointPairList

        Dim xName As String = GetThermalCurveName(tableCurveNum, True)
        Dim yName As String = GetThermalCurveName(tableCurveNum, False)

        Return BaseCurveRules.LoadCurveFromMemory(xName, yName, _app, "0", tagInfo, tableCurveNum, AddressOf IsPointValid)

    End Function

    ''' <summary>
    ''' Returns False without touching any points when the input transmission cannot be started.
    ''' Otherwise it returns the result of EditCurvePoints, which allows at most MAX_NUM_CURVE_PTS
    ''' points, each checked by IsPointValid.
    ''' </summary>
    Private Function EditThermalCurves(ByVal curveNumber As Integer) As Boolean
        Dim success As Boolean = True

        If _baseCurveRules.StartCurveTransmission(_startCurveInputKey, curveNumber.ToString()) = True Then
            Dim xKey As String = GetThermalCurveKey(True)
            Dim yKey As String = GetThermalCurveKey(False)

            Dim xName As String = String.Empty
            Dim yName As String = String.Empty
            xName = GetThermalCurveName(curveNumber, True)
            yName = GetThermalCurveName(curveNumber, False)
            success = _baseCurveRules.EditCurvePoints(xKey, xName, yKey, yName, MAX_NUM_CURVE_PTS, curveNumber, AddressOf IsPointValid)
        Else
            success = False
        End If

        Return success
    End Function

    ''' <summary>
    ''' Read the Thermal Curves
    ''' </summary>
    ''' <param name="curveNumber">1 - n</param>
    ''' <param name="settings">Settings file to read the values from.  
    ''' If this is present then the vector files are assumed to have all of the invalid values, but
    ''' The real values are in the settings file.  
    ''' If it is null, then we expect to read the vector file. </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadThermalCurves(ByVal curveNumber As Integer, ByVal settings As SettingsCollection) As Boolean
        ' Reading starts with the output key, not the input key used for editing and sending. A
        ' refused start returns False before any point is read.
        Dim success As Boolean = True


        If _baseCurveRules.StartCurveTransmission(_startCurveOutputKey, curveNumber.ToString()) = True Then
            Dim xKey As String = GetThermalCurveKey(True)
            Dim yKey As String = GetThermalCurveKey(False)

            Dim xName As String = String.Empty
            Dim yName As String = String.Empty
            xName = GetThermalCurveName(curveNumber, True)
            yName = GetThermalCurveName(curveNumber, False)
            success = _baseCurveRules.ReadCurvePoints(xKey, xName, yKey, yName, MAX_NUM_CURVE_PTS, settings)
        Else
            success = False
        End If

        Return success
    End Function

    ''' <summary>
    ''' Returns the Thermal curve name given the  curve number.
    ''' </summary>
    ''' <param name="curveNum">1 - n</param>
    ''' <param name="isXAxis"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetThermalCurveName(ByVal curveNum As Integer, ByVal isXAxis As Boolean) As String
        ' The header is picked at index curveNum - 1, so only 1 to 5 are valid and other values
        ' throw IndexOutOfRangeException. For example, curveNum 4 with isXAxis True gives
        ' ThermalCurve.Rotor.X.
        Dim xOrY As String = CStr(IIf(isXAxis = True, "X", "Y"))
        Return String.Format("{0}.{1}", ThermalCurveHeader(curveNum - 1), xOrY)
    End Function

    ''' <summary>
    ''' The key does not depend on the curve number; the StartCurveTransmission call made beforehand
    ''' selects the curve.
    ''' </summary>
    Private Function GetThermalCurveKey(ByVal isXAxis As Boolean) As String
        If isXAxis = True Then
            Return _inputThermalXPointKey
        End If
        Return _inputThermalYPointKey
    End Function

    ''' <summary>
    ''' If the application implements ICustomCurveApp, a point passes only when both coordinates lie
    ''' inside that curve's axis ranges, limits included. For an X range of 0 to 100, X = 100 passes
    ''' and 100.5 fails. Otherwise the only rule is that neither coordinate is zero, so (0, 5) fails
    ''' and (-3, 5) passes.
    ''' </summary>
    Private Function IsPointValid(curveNumber As Integer, xValue As Double, yValue As Double) As Boolean
        Dim valid As Boolean = False
        If TypeOf _app Is ICustomCurveApp Then
            Dim xRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.ThermalCurve, curveNumber, ICustomCurveApp.AxisEnum.XAxis)
            Dim yRange As ICustomCurveApp.Range = CType(_app, ICustomCurveApp).GetAxisRange(ICustomCurveApp.TableCurveTypeEnum.ThermalCurve, curveNumber, ICustomCurveApp.AxisEnum.YAxis)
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
