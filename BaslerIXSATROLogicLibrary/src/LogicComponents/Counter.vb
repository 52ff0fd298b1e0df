' Logic counter block for the diagram editor. It holds one counter number that indexes the
' document's shared counter table, and that table tracks which counters are in use. A new or
' loaded block builds its inputs, output and title lines in SetupLogicBlockData. Once the block
' belongs to a LogicGraphDocument, SetupInitialCounterNumber must claim a number for it. The user
' changes the number by double-clicking or through the context menu, which opens a selector dialog
' and records the swap in an undo transaction that ChangeValue replays. SaveObjectState writes the
' number and the port IDs as XML attributes, which the node constructor reads back.
Imports System.Xml
Imports System.Windows.Forms

Imports Northwoods.Go

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.CustomControls

Namespace LogicComponents

<Serializable()> Public Class Counter
    Inherits LogicBlocksBase
    Implements ILogicComponent

    ''' <summary>
    ''' -1 means no counter has been assigned yet. Valid numbers are 1-based, because lookups index
    ''' Counters with _counterNumber - 1, so counter 3 is Counters(2).
    ''' </summary>
    Private _counterNumber As Integer = -1

#Region "Properties"
    Public ReadOnly Property CounterNumber() As Integer
        Get
            Return _counterNumber
        End Get
    End Property
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Builds a fresh block with no counter number. The mnemonic and the block data are both set
    ''' before Initialize is called.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _logicCompMnemonic = LogicComponentMnemonics.Counter

        SetupLogicBlockData()
        Initialize()
    End Sub

    ''' <summary>
    ''' Rebuilds a block from a saved Node element, taking PartID, Locked, Counter, the per-point
    ''' data and X/Y from its attributes.
    ''' </summary>
    Public Sub New(ByVal node As XmlNode)
        MyBase.New()
        _logicCompMnemonic = LogicComponentMnemonics.Counter

        SetupLogicBlockData(node)
        Initialize()
    End Sub
#End Region

    ''' <summary>
    ''' Claims a counter in the shared table. A block with no number (-1) takes the first available
    ''' counter, and a loaded number that is no longer available is replaced the same way. Either
    ''' way, the chosen number is then marked in use. Document is cast to LogicGraphDocument, so the
    ''' block must already belong to one.
    ''' </summary>
    Public Sub SetupInitialCounterNumber()
        Dim doc As Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument = CType(Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)

        If _counterNumber = -1 Then
            _counterNumber = doc.BeanCounter.LogicCounterTimerData.GetFirstAvailableCounter()
        Else
            ' Check to make sure that the desired counter is still available
            ' someone might have removed the counter from a file we're loading...

            If (doc.BeanCounter.LogicCounterTimerData.CheckIfCounterAvailable(_counterNumber) = False) Then
                _counterNumber = doc.BeanCounter.LogicCounterTimerData.GetFirstAvailableCounter()
            End If
        End If

        doc.BeanCounter.LogicCounterTimerData.MarkCounterStatus(_counterNumber, True)
    End Sub

    ''' <summary>
    ''' Replays a change recorded by ChangeLogicCounterNumber, which stores the old number in OldInt
    ''' and the new one in NewInt. Undoing a change from 2 to 5 frees 5, sets the number back to 2
    ''' and marks 2 in use; redo does the reverse. Any other hint goes to the base class.
    ''' </summary>
    Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
        Select Case e.SubHint
            Case BaslerSubHints.LogicCounterNumberChanged
                Dim doc As Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument = CType(Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)
                If undo Then
                    doc.BeanCounter.LogicCounterTimerData.MarkCounterStatus(e.NewInt, False)
                    _counterNumber = e.OldInt
                    doc.BeanCounter.LogicCounterTimerData.MarkCounterStatus(e.OldInt, True)
                Else
                    doc.BeanCounter.LogicCounterTimerData.MarkCounterStatus(e.OldInt, False)
                    _counterNumber = e.NewInt
                    doc.BeanCounter.LogicCounterTimerData.MarkCounterStatus(e.NewInt, True)
                End If

            Case Else
                MyBase.ChangeValue(e, undo)

        End Select
    End Sub

    ''' <summary>
    ''' In a palette, the tooltip adds how many counters remain free, or a note that all of them are
    ''' used; elsewhere it is the plain tooltip text. The palette control is taken from the view's
    ''' parent, so that parent must be a LogicGoPalette.
    ''' </summary>
    Public Overrides Function GetToolTip(ByVal view As GoView) As String
        If TypeOf view Is GoPalette Then
            Dim palette As LogicGoPalette = CType(view.Parent, LogicGoPalette)

            ' Check to see if we should even allow logic counters to be added from the palette.
            If palette.GetAvailableCounters() <> 0 Then
                Return ToolTipText & ControlChars.Lf & String.Format(MLString.ml_string(150, "{0} counters are available."), palette.GetAvailableCounters().ToString())
            Else
                Return ToolTipText & ControlChars.Lf & MLString.ml_string(151, "All available Logic Counters are being used.")
            End If

        Else
            Return ToolTipText
        End If

    End Function

    Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returning True marks the click as handled; in a palette, no menu is shown.
    ''' </summary>
    Public Overrides Function OnContextClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
        If TypeOf view Is GoPalette Then
            ' Meant for the GoPalette.
            Return True
        End If

        Dim cm As GoContextMenu = New GoContextMenu(view)

        LogicHelpers.SetupCutCopyContextMenuItems(cm, view)

        ' Counter selection is offered only when exactly one object is selected and CanModify
        ' allows editing.
        If view.Selection.Count = 1 AndAlso CanModify() Then

            ' The separator is added only when cut/copy items went in above, so the menu never
            ' starts with one.
            If cm.MenuItems.Count > 0 Then
                cm.MenuItems.Add(New MenuItem("-"))
            End If

            cm.MenuItems.Add(New MenuItem(MLString.ml_string(152, "Select Counter"), AddressOf SelectCounter_Command))
        End If

        ' Handle Lock / Unlock selection.
        LogicHelpers.SetupLockUnlockContextMenuItems(cm, view)

        cm.Show(view, evt.ViewPoint)
        Return True
    End Function

    ''' <summary>
    ''' In a palette this returns False, leaving the double click unhandled. Elsewhere it opens the
    ''' counter selector when CanModify allows and reports the click as handled.
    ''' </summary>
    Public Overrides Function OnDoubleClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
        If TypeOf view Is GoPalette Then
            Return False
        End If

        Dim handled As Boolean = False
        If CanModify() Then
            SelectNewCounterNumber()

            handled = True
        End If

        Return handled
    End Function

    Public Overrides ReadOnly Property OutPortQuantity() As Integer
        Get
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' Adds two settings, the counter's user name and its count level, both named by this counter's
    ''' entry in the shared table. The number must already be valid; for example, counter 4 reads
    ''' Counters(3).
    ''' </summary>
    Public Overrides Sub GetUserChangeableSettings(ByVal list As System.Collections.Generic.List(Of LogicLibraryUserSetting), ByVal logicDescriptions As LogicDescriptionList)
        Dim doc As Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument = CType(Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)

        Dim item As LogicLibraryUserSetting = New LogicLibraryUserSetting()
        Dim data As LogicCounterTimerData = doc.BeanCounter.LogicCounterTimerData

        item.SettingName = data.Counters(_counterNumber - 1).UserNameSettingName
        list.Add(item)

        item = New LogicLibraryUserSetting()
        item.SettingName = data.Counters(_counterNumber - 1).CountLevelSettingName
        list.Add(item)

        data = Nothing
    End Sub

    Public Overrides Sub RefreshUserStrings(ByVal logicDescriptions As LogicDescriptionList)
        Dim doc As Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument = CType(Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)

        ' Refresh all user changeable strings on the title block...
        RefreshTitleLine(3, String.Format(MLString.ml_string(153, "Counter ({0})"), _counterNumber.ToString()))

        Dim data As LogicCounterTimerData = doc.BeanCounter.LogicCounterTimerData

        RefreshTitleLine(2, data.Counters(_counterNumber - 1).UserName)
        RefreshTitleLine(1, String.Format(MLString.ml_string(154, "Trigger Count = {0}"), data.Counters(_counterNumber - 1).CountLevel.ToString()))
        data = Nothing
    End Sub

    ''' <summary>
    ''' Writes one Node element whose Counter, PartID, Locked, X and Y attributes are the ones
    ''' SetupLogicBlockData reads on load. TypeName is added only in test mode.
    ''' </summary>
    Public Overrides Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)

        xmlWriter.WriteStartElement("Node")
        Dim mark As NodeMarker = CType(UserObject, NodeMarker)
        xmlWriter.WriteAttributeString("Type", CInt(mark.LogicCompMnemonic).ToString())

        If testMode = True Then
            xmlWriter.WriteAttributeString("TypeName", mark.Name)
        End If

        xmlWriter.WriteAttributeString("Ver", XmlConvert.ToString(LogicBlockData.Version))
        xmlWriter.WriteAttributeString("Counter", XmlConvert.ToString(_counterNumber))

        xmlWriter.WriteAttributeString("PartID", XmlConvert.ToString(PartID))
        xmlWriter.WriteAttributeString("Locked", XmlConvert.ToString(IsLocked))
        xmlWriter.WriteAttributeString("X", XmlConvert.ToString(Me.Left))
        xmlWriter.WriteAttributeString("Y", XmlConvert.ToString(Me.Top))

        ' this is for the input and output ports, there aren't any other nodes that need to be saved.
        Dim ctr As Integer
        Dim elementData As LogicElementData.ElementPointData
        Dim attribName As String
        Dim port As InputPort

        ' Each input that has a port stores that port's PartID under a key built from its point
        ' name, so Count Up becomes I-Count Up-PartID. FindChild depends on the port carrying the
        ' name I-Count Up.
        For ctr = 0 To LogicBlockData.InputList.Count - 1
            elementData = LogicBlockData.InputList(ctr)
            If elementData.HasGoPort Then
                attribName = String.Format("I-{0}", elementData.PointName)
                port = CType(FindChild(attribName), InputPort)

                xmlWriter.WriteAttributeString(String.Format("{0}-PartID", attribName), XmlConvert.ToString(port.PartID))
            End If
        Next

        Dim outPort As OutputPort
        ' Outputs follow the same scheme with an O- prefix, which gives O-Alarm-PartID for the
        ' single output.
        For ctr = 0 To LogicBlockData.OutputList.Count - 1
            elementData = LogicBlockData.OutputList(ctr)
            If elementData.HasGoPort Then
                attribName = String.Format("O-{0}", elementData.PointName)
                outPort = CType(FindChild(attribName), OutputPort)

                xmlWriter.WriteAttributeString(String.Format("{0}-PartID", attribName), XmlConvert.ToString(outPort.PartID))
            End If
        Next

        xmlWriter.WriteEndElement()
    End Sub

    Public Overrides ReadOnly Property UserPointName() As String
        Get
            Return String.Format(MLString.ml_string(153, "Counter ({0})"), _counterNumber)
        End Get
    End Property

    Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
        Get
            Return "Counter"
        End Get
    End Property

    Protected Sub SelectCounter_Command(ByVal sender As Object, ByVal e As EventArgs)
        SelectNewCounterNumber()
    End Sub

    ''' <summary>
    ''' Editing is blocked only when the block is locked and the document is protected; either
    ''' condition alone leaves the block editable.
    ''' </summary>
    Private Function CanModify() As Boolean
        Dim result As Boolean = True

        If IsLocked Then
            Dim doc As LogicGraphDocument = CType(Document, LogicGraphDocument)
            If doc.LogicDocumentProtected = True Then result = False
        End If

        Return result
    End Function

    ''' <summary>
    ''' Swaps counters inside one undo transaction: the old number is freed, the new one is claimed,
    ''' and Changed records both numbers so ChangeValue can undo or redo the swap. Changed must run
    ''' before FinishTransaction so the edit belongs to the transaction.
    ''' </summary>
    Private Sub ChangeLogicCounterNumber(ByVal newCounterNumber As Integer, ByVal oldCounterNumber As Integer)
        Dim doc As Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument = CType(Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)

        doc.UndoManager.StartTransaction()

        doc.BeanCounter.LogicCounterTimerData.MarkCounterStatus(oldCounterNumber, False)

        _counterNumber = newCounterNumber

        doc.BeanCounter.LogicCounterTimerData.MarkCounterStatus(newCounterNumber, True)

        Changed(BaslerSubHints.LogicCounterNumberChanged, oldCounterNumber, Nothing, Nothing, newCounterNumber, Nothing, Nothing)
        doc.UndoManager.FinishTransaction(String.Format(MLString.ml_string(156, "Change Logic Counter number to {0}"), newCounterNumber))
    End Sub

    ''' <summary>
    ''' Opens the selector dialog seeded with the current number. On OK, the selection is applied
    ''' through ChangeLogicCounterNumber, and the dialog is disposed whether or not it was accepted.
    ''' Choosing the current number again frees it and then re-marks it, so it stays in use.
    ''' </summary>
    Private Sub SelectNewCounterNumber()
        Dim doc As Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument = CType(Document, Basler.IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument)

        Dim setPoints As LogicCounterTimerSelector
        setPoints = New LogicCounterTimerSelector(LogicCounterTimerSelector.FormModeType.LogicCounters, doc.BeanCounter.LogicCounterTimerData, _counterNumber, 0)
        If setPoints.ShowDialog(View) = Windows.Forms.DialogResult.OK Then
            Dim oldCounterNumber As Integer = _counterNumber
            ChangeLogicCounterNumber(setPoints.SelectedNumber, oldCounterNumber)
        End If
        setPoints.Dispose()
        setPoints = Nothing

    End Sub

    ''' <summary>
    ''' Builds the block description: three title lines, the Count Up, Count Down and Reset inputs,
    ''' and one Alarm output. With a node, the saved PartID, Locked state, counter number (default
    ''' -1), per-point data and position (default 0, 0) replace the defaults. Without a node,
    ''' everything keeps its default and the counter number stays -1.
    ''' </summary>
    Private Sub SetupLogicBlockData(Optional ByVal node As XmlNode = Nothing)
        Dim elementData As LogicElementData = New LogicElementData()

        elementData.ElementName = "Counter"
        elementData.Version = 1
        elementData.MaxInOutPositions = 5

        If Not node Is Nothing Then
            elementData.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
            elementData.IsLocked = XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False)
            _counterNumber = XMLLogicFileRoutines.GetAttribute_Integer(node, "Counter", -1)
        End If

        ' ***Title Line****************************************************
        Dim tlData As LogicElementData.ElementPointData = New LogicElementData.ElementPointData()
        tlData.SetupTitleLine("Counter", MLString.ml_string(157, "Counter"), MLString.ml_string(158, "Up / Down Counter"), 0, False, String.Empty)
        elementData.TitleLines.Add(tlData)

        tlData = New LogicElementData.ElementPointData()
        tlData.SetupTitleLine("Name Holder", "Name Holder", "User Counter Name", 1, False, String.Empty)
        elementData.TitleLines.Add(tlData)

        tlData = New LogicElementData.ElementPointData()
        tlData.SetupTitleLine("Count Holder", "Count Holder", "User Count Level", 2, False, String.Empty)
        elementData.TitleLines.Add(tlData)


        ' ***Input List****************************************************
        Dim inData As LogicElementData.ElementPointData = New LogicElementData.ElementPointData()
        inData.SetupInOutItem("Count Up", MLString.ml_string(159, "Count Up"), 1, True, False, 1, -1, -1, String.Empty, False, String.Empty)
        If Not node Is Nothing Then
            UpdateInputPointData(node, inData)
        End If
        elementData.InputList.Add(inData)

        inData = New LogicElementData.ElementPointData()
        inData.SetupInOutItem("Count Down", MLString.ml_string(160, "Count Down"), 3, True, False, 2, -1, -1, String.Empty, False, String.Empty)
        If Not node Is Nothing Then
            UpdateInputPointData(node, inData)
        End If
        elementData.InputList.Add(inData)

        inData = New LogicElementData.ElementPointData()
        inData.SetupInOutItem("Reset", MLString.ml_string(161, "Reset"), 5, True, False, 3, -1, -1, String.Empty, False, String.Empty)
        If Not node Is Nothing Then
            UpdateInputPointData(node, inData)
        End If
        elementData.InputList.Add(inData)

        ' ***Output List***************************************************
        Dim outData As LogicElementData.ElementPointData = New LogicElementData.ElementPointData()
        outData.SetupInOutItem("Alarm", MLString.ml_string(124, "Alarm"), 3, True, False, 1, -1, -1, String.Empty, False, String.Empty)
        If Not node Is Nothing Then
            UpdateOutputPointData(node, outData)
        End If
        elementData.OutputList.Add(outData)

        LogicBlockData = elementData

        If Not node Is Nothing Then
            Me.Left = XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0.0F)
            Me.Top = XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0.0F)
        End If
    End Sub

End Class

End Namespace
