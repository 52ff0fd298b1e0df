' Fills a screen object's combo lists from a custom controller chosen by its control-specific
' data. The method reads a CUSTOMCOMBODATA key and an optional CONTEXT from that text. It creates
' and initializes a matching controller on first use and reuses it afterwards. AnalogParm gets a
' separate controller for each context. The controller's values and items are written into the
' screen object, which is marked dirty when its joined raw strings change. Initialize must run
' first, because each new controller is initialized with the stored application.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.TracerX

''' <summary>
''' Factory to create custom combo data controllers.
''' </summary>
''' <remarks></remarks>
Public Class CustomComboDataFactory

#Region "Private Members"
    ''' <summary>
    ''' Handed to every controller created below; Nothing until Initialize runs.
    ''' </summary>
    Private _app As IApplication
    ''' <summary>
    ''' Controller cache: most entries are keyed by combo key name, but AnalogParm entries use
    ''' "key:context".
    ''' </summary>
    Private _dictControllers As New Dictionary(Of String, BaseCustomComboDataController)

    ' The log.
    Private ReadOnly _log As Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.CustomComboDataFactory")

    '<summary>
    'called after all settings initialized
    '</summary>
    '<param name="app">Passed as parameter instead of "Me" during initialize.</param>
    '<remarks></remarks>
    Friend Sub Initialize(ByVal app As IApplication)
        _app = app

    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' Update the custom combo data.
    ''' </summary>
    ''' <param name="workObject"></param>
    ''' <remarks></remarks>
    Friend Sub UpdataCustomComboData(ByRef workObject As MainLibrary.ScreenObjectCollection.ScreenObjectItem)

        ' A Nothing screen object is ignored.
        If workObject IsNot Nothing Then

            ' Substring test: the marker may appear anywhere in the text, with any other segments
            ' around it.
            If workObject.ControlSpecificData.Contains("CUSTOMCOMBODATA") Then

                Dim contextText As String = String.Empty
                Dim customDBComboKeyname As String = String.Empty

                ' Break out individual "|" delimited sub-strings.
                Dim controlSpecificDataList As String() = workObject.ControlSpecificData.Split("|"c)

                ' Pipe form: "CONTEXT:RT|CUSTOMCOMBODATA:SenderSource" gives contextText "RT" and
                ' key "SenderSource". Each segment keeps only the text between its first and
                ' second colons.
                If controlSpecificDataList.Length > 1 Then
                    ' <ControlSpecificData>CONTEXT:RT|CUSTOMCOMBODATA:SenderSource</ControlSpecificData>
                    For x As Integer = 0 To controlSpecificDataList.Length - 1
                        ' CONTEXT is tested first, so a segment containing both markers is treated
                        ' as context.
                        If controlSpecificDataList(x).Contains("CONTEXT") Then
                            ' Break out individual ":" delimited sub-strings.
                            Dim arrayList As String() = controlSpecificDataList(x).Split(":"c)
                            If arrayList.Length > 1 Then
                                contextText = arrayList(1)
                                ' ContextText = "RT"
                            End If
                        ElseIf controlSpecificDataList(x).Contains("CUSTOMCOMBODATA") Then
                            ' Break out individual ":" delimited sub-strings.
                            Dim arrayList As String() = controlSpecificDataList(x).Split(":"c)
                            If arrayList.Length > 1 Then
                                customDBComboKeyname = arrayList(1)
                                ' CustomDBComboKeyname = "SenderSource"
                            End If
                        End If
                    Next
                Else
                    ' <ControlSpecificData>CUSTOMCOMBODATA:DatalogInterval</ControlSpecificData>
                    Dim arrayList As String() = workObject.ControlSpecificData.Split(":"c)
                    ' Single-segment form: "CUSTOMCOMBODATA:DatalogInterval" gives key
                    ' "DatalogInterval", and the context stays empty.
                    If arrayList.Length > 1 Then
                        customDBComboKeyname = arrayList(1)
                        ' CustomDBComboKeyname = "DatalogInterval"
                    End If
                End If

                ' No key text after the colon means the screen object is left unchanged.
                If Not String.IsNullOrWhiteSpace(customDBComboKeyname) Then
                    Dim baseCustomCombo As BaseCustomComboDataController = Nothing
                    ' The raw strings from before the update are kept to detect a change
                    ' afterwards.
                    Dim newItems As String = workObject.RawComboDeviceData
                    Dim newValues As String = workObject.RawComboProgramData

                    ' Key names are matched exactly; an unlisted name leaves baseCustomCombo
                    ' Nothing, and the screen object is untouched.
                    Select Case customDBComboKeyname

                        Case "SenderSource"
                            ' On a hit, TryGetValue sets baseCustomCombo to the cached controller;
                            ' on a miss, a new one is initialized and then cached.
                            If Not _dictControllers.TryGetValue(customDBComboKeyname, baseCustomCombo) Then
                                baseCustomCombo = New SenderSourceData
                                baseCustomCombo.Initialize(_app)
                                _dictControllers.Add(customDBComboKeyname, baseCustomCombo)
                            End If

                        Case "DatalogInterval"
                            If Not _dictControllers.TryGetValue(customDBComboKeyname, baseCustomCombo) Then
                                baseCustomCombo = New DatalogInterval
                                baseCustomCombo.Initialize(_app)
                                _dictControllers.Add(customDBComboKeyname, baseCustomCombo)
                            End If

                        Case "ProtectionSource"
                            If Not _dictControllers.TryGetValue(customDBComboKeyname, baseCustomCombo) Then
                                baseCustomCombo = New ProtectionSource
                                baseCustomCombo.Initialize(_app)
                                _dictControllers.Add(customDBComboKeyname, baseCustomCombo)
                            End If

                        Case "AlarmConfig"
                            If Not _dictControllers.TryGetValue(customDBComboKeyname, baseCustomCombo) Then
                                baseCustomCombo = New AlarmConfig
                                baseCustomCombo.Initialize(_app)
                                _dictControllers.Add(customDBComboKeyname, baseCustomCombo)
                            End If

                        Case "AnalogParm"
                            ' Example: contexts "RT" and "" give keys "AnalogParm:RT" and
                            ' "AnalogParm:", two controllers with separate caches.
                            Dim fullKeyName As String = String.Format("{0}:{1}", customDBComboKeyname, contextText)
                            If Not _dictControllers.TryGetValue(fullKeyName, baseCustomCombo) Then
                                baseCustomCombo = New AnalogParmSelection
                                baseCustomCombo.Initialize(_app)
                                _dictControllers.Add(fullKeyName, baseCustomCombo)
                            End If

                    End Select

                    If Not baseCustomCombo Is Nothing Then

                        With workObject
                            .UsesCustomComboData = True
                            ' Device data receives the controller's values and program data its
                            ' display items; both calls get the same context.
                            .ComboDeviceData = baseCustomCombo.GetComboBoxValues(contextText)
                            .ComboProgramData = baseCustomCombo.GetComboBoxItems(contextText)
                            ' Joined with commas to compare with the raw strings saved earlier.
                            .RawComboDeviceData = String.Join(",", .ComboDeviceData)
                            .RawComboProgramData = String.Join(",", .ComboProgramData)

                            ' Example: old raw device data "1,2" and new "1,2,3" sets IsDirty.
                            ' Identical strings leave the flag as it was, because it is never
                            ' cleared here.
                            If Not newItems.Equals(.RawComboDeviceData) OrElse Not newValues.Equals(.RawComboProgramData) Then
                                .IsDirty = True
                            End If
                        End With

                    End If
                End If

            End If

        End If

    End Sub

#End Region

End Class
