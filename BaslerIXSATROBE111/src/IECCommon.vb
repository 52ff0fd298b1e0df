' Converts between a per-winding selection and a stored set of transformer-winding settings for
' two windings, T1 and T2, and back again. SaveSelectedInfo sends a SelectedInfo through
' IECDataParser.ParseSelectedInfo, which looks up fixed DataMap tables and writes connection,
' phase relationship, polarity, circuit type and vector-group text into the IECData lists.
' GetSelectedInfo and GetVectorGroupString run the reverse path through ToSelectedInfo, which only
' rebuilds a selection when every winding's stored fields still agree with the tables. The
' individual Set and Get methods read and write IECData directly, so edits made through them can
' leave the stored state in a form that the reverse path rejects.
Imports Basler.IXSATRO.BE1_11.IECCommonTypes

Friend Class IECCommon
    ''' <summary>
    ''' Fixed lookup tables, built once in the constructor and only read afterwards.
    ''' </summary>
    Private DM As DataMap
    ''' <summary>
    ''' Working per-winding state, with list position 0 for T1 and 1 for T2. It is written by
    ''' SaveSelectedInfo and the Set methods and read by the Get methods and GetSelectedInfo.
    ''' </summary>
    Private IECD As IECData

    ''' <summary>
    ''' Sets the length of every per-winding list in SelectedInfo and IECData and bounds every
    ''' winding loop. IECData.ToString still reads positions 0 and 1 directly.
    ''' </summary>
    Public Const NumWindings As Integer = 2 'T1, T2

    ''' <summary>
    ''' These exact strings mark a primary winding in IECString. ToSelectedInfo and GetIECConfigType
    ''' tell primaries from secondaries by comparing against them, and no secondary table entry uses
    ''' them.
    ''' </summary>
    Public Const IECDeltaText As String = "D"
    Public Const IECWYEText As String = "Y"

    Sub New()
        DM = New DataMap
        IECD = New IECData
    End Sub

    ''' <summary>
    ''' The Boolean from ParseSelectedInfo is dropped. An invalid selection leaves IECD untouched,
    ''' while an exception partway through can leave earlier windings already rewritten.
    ''' </summary>
    Public Sub SaveSelectedInfo(ByVal si As SelectedInfo)
        IECDataParser.ParseSelectedInfo(si, Me)
    End Sub
    ''' <summary>
    ''' The text is rebuilt from a fresh SelectedInfo, not read from IECString. If any winding's
    ''' stored fields no longer match its table entry, ToSelectedInfo returns Nothing and the result
    ''' is empty. For example, stored {"D", "d2"} with a T1 connection of DAB gives "Dd2", but after
    ''' SetConnection(0, DAC) it gives an empty string.
    ''' </summary>
    Public Function GetVectorGroupString() As String
        Dim si As SelectedInfo = IECDataParser.ToSelectedInfo(Me)
        If si Is Nothing Then
            Return String.Empty
        End If
        Return si.GetVectorGroupString()
    End Function
    Public Function GetSelectedInfo() As SelectedInfo
        Return IECDataParser.ToSelectedInfo(Me)
    End Function
    ''' <summary>
    ''' idx is a position in the secondary table, 0 to 25, not a winding number.
    ''' </summary>
    Public Function GetDeltaType(ByVal idx As Integer) As IECCommonTypes.DeltaSelectionType
        Return DM.GetDeltaType(idx)
    End Function
    Public Function GetPrimaryWindingType(ByVal idx As Integer) As IECCommonTypes.PrimaryWindingType
        Return DM.GetPrimaryWindingType(idx)
    End Function

    ''' <summary>
    ''' Shadows only hides Object.ToString, so a call through an Object-typed reference still runs
    ''' the base implementation.
    ''' </summary>
    Public Shadows Function ToString() As String
        Return IECD.ToString
    End Function
    ''' <summary>
    ''' In all four Set methods, idx is the winding position and comboIndex is cast straight to the
    ''' enum. Only an idx outside 0 to 1 returns False, because a cast from Integer to an enum does
    ''' not check that the value is a defined member. The matching IECString is not updated.
    ''' </summary>
    Public Function SetConnection(ByVal idx As Integer, ByVal comboIndex As Integer) As Boolean
        Return IECD.TryParseConnection(idx, comboIndex)
    End Function
    Public Function SetPolarity(ByVal idx As Integer, ByVal comboIndex As Integer) As Boolean
        Return IECD.TryParsePolarity(idx, comboIndex)
    End Function
    Public Function SetPhase(ByVal idx As Integer, ByVal comboIndex As Integer) As Boolean
        Return IECD.TryParsePhase(idx, comboIndex)
    End Function
    Public Function SetCircuitType(ByVal idx As Integer, ByVal comboIndex As Integer) As Boolean
        Return IECD.TryParseCircuitType(idx, comboIndex)
    End Function
    ''' <summary>
    ''' The text stored here is what GetSelectedInfo checks. "Y" or "D" needs a Primary circuit
    ''' type, and any other text needs a Secondary circuit type and an exact entry in the secondary
    ''' table.
    ''' </summary>
    Public Function SetIECString(ByVal idx As Integer, ByVal txt As String) As Boolean
        Try
            IECD.IECString.Item(idx) = txt
        Catch ex As Exception

        End Try
        Return True
    End Function
    ''' <summary>
    ''' The Get methods do not catch errors, so an idx outside 0 to 1 throws from the list indexer.
    ''' </summary>
    Public Function GetConnection(ByVal idx As Integer) As Integer
        Return CInt(IECD.Connection.Item(idx))
    End Function
    Public Function GetPolarity(ByVal idx As Integer) As Integer
        Return CInt(IECD.Polarity.Item(idx))
    End Function
    Public Function GetPhase(ByVal idx As Integer) As Integer
        Return CInt(IECD.PhaseRelationship.Item(idx))
    End Function
    Public Function GetCircuitType(ByVal idx As Integer) As Integer
        Return CInt(IECD.CircuitType.Item(idx))
    End Function
    Public Function GetIECString(ByVal idx As Integer) As String
        Return IECD.IECString.Item(idx)
    End Function

    ''' <summary>
    ''' The cast keeps the numeric value, so ToWN(0) and ToWN(1) index the same list positions as 0
    ''' and 1 when SetPrimary uses them.
    ''' </summary>
    Public Shared Function ToWN(ByVal i As Integer) As IECCommonTypes.WindingNumber
        Return CType(i, IECCommonTypes.WindingNumber)
    End Function

#Region "IEC Data Mapping"
    ''' <summary>
    ''' Holds two parallel 26-entry tables, plus the primary value maps, built on demand. Position i
    ''' of _enableMap describes the primary paired with secondary entry i of _valueMap.
    ''' </summary>
    Private Class DataMap
        Private _enableMap As List(Of EnableMap)
        Private _valueMap As List(Of ValueMap)

        Sub New()
            InitEnableMap()
            InitSecondaryValueMap()

        End Sub
        ''' <summary>
        ''' Out-of-range positions, including -1 when no secondary is selected, are caught and give
        ''' None. Entries built with the two-argument EnableMap constructor also give None.
        ''' </summary>
        Public Function GetDeltaType(ByVal idx As Integer) As IECCommonTypes.DeltaSelectionType
            Try
                Return _enableMap(idx).DeltaSelection
            Catch ex As Exception
                Return IECCommonTypes.DeltaSelectionType.None
            End Try

        End Function
        ''' <summary>
        ''' A position outside the table, such as -1, gives Disabled instead of an exception.
        ''' </summary>
        Public Function GetPrimaryWindingType(ByVal idx As Integer) As IECCommonTypes.PrimaryWindingType
            Try
                Return _enableMap(idx).PrimaryViewType
            Catch ex As Exception
                Return IECCommonTypes.PrimaryWindingType.Disabled
            End Try
        End Function
        ''' <summary>
        ''' A WYE primary always maps to "Y", WYE, phase A and Normal polarity. ToSelectedInfo
        ''' compares stored fields against exactly these values.
        ''' </summary>
        Public Function GetPrimaryWYEMap() As ValueMap
            Return New ValueMap(0, "Y", TransformerConnectionType.WYE, PhaseRelationshipType.A, PolarityType.Normal)
        End Function
        Public Function GetPrimaryDeltaMap() As ValueMap
            Return New ValueMap(0, "D", TransformerConnectionType.DAC, PhaseRelationshipType.A, PolarityType.Normal)
        End Function

        ''' <summary>
        ''' None and DeltaLag both give a DAC connection, and DeltaLead gives DAB. Any other value
        ''' returns Nothing, and SetPrimary and ToSelectedInfo then dereference that Nothing, which
        ''' throws.
        ''' </summary>
        Public Function GetPrimaryDeltaMap(ByVal deltaType As DeltaSelectionType) As ValueMap
            Select Case deltaType
                Case DeltaSelectionType.None, DeltaSelectionType.DeltaLag
                    Return New ValueMap(0, "D", TransformerConnectionType.DAC, PhaseRelationshipType.A, PolarityType.Normal)
                Case DeltaSelectionType.DeltaLead
                    Return New ValueMap(0, "D", TransformerConnectionType.DAB, PhaseRelationshipType.A, PolarityType.Normal)

            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Looks up by list position, which equals ValueMap.Idx because of how the table is built.
        ''' An out-of-range position throws.
        ''' </summary>
        Public Function GetSecondaryMap(ByVal idx As Integer) As ValueMap
            Return _valueMap.Item(idx)
        End Function
        ''' <summary>
        ''' Returns the first entry whose text equals iecStr, or Nothing when there is no match,
        ''' which includes "Y", "D" and empty text.
        ''' </summary>
        Public Function GetSecondaryMap(ByVal iecStr As String) As ValueMap
            For Each vm As ValueMap In _valueMap
                If vm.IECSubString = iecStr Then
                    Return vm
                End If
            Next
            Return Nothing
        End Function
        Public Function GetSecondaryMapCount() As Integer
            Return _valueMap.Count
        End Function

        ''' <summary>
        ''' The Nothing check stops a second call from appending duplicates. For example, entry 2
        ''' says a secondary at table position 2 ("d2") pairs with a DELTA primary using DeltaLead.
        ''' </summary>
        Private Sub InitEnableMap()
            Dim l As List(Of EnableMap)
            If _enableMap Is Nothing Then
                l = New List(Of EnableMap)
                _enableMap = l
                With l
                    .Add(New EnableMap(0, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLag))
                    .Add(New EnableMap(1, PrimaryWindingType.WYE))
                    .Add(New EnableMap(2, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLead))
                    .Add(New EnableMap(3, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLag))
                    .Add(New EnableMap(4, PrimaryWindingType.WYE))
                    .Add(New EnableMap(5, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLag))
                    .Add(New EnableMap(6, PrimaryWindingType.WYE))
                    .Add(New EnableMap(7, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLead))
                    .Add(New EnableMap(8, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLag))
                    .Add(New EnableMap(9, PrimaryWindingType.WYE))
                    .Add(New EnableMap(10, PrimaryWindingType.WYE))
                    .Add(New EnableMap(11, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLead))
                    .Add(New EnableMap(12, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLag))
                    .Add(New EnableMap(13, PrimaryWindingType.WYE))
                    .Add(New EnableMap(14, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLead))
                    .Add(New EnableMap(15, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLag))
                    .Add(New EnableMap(16, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLag))
                    .Add(New EnableMap(17, PrimaryWindingType.WYE))
                    .Add(New EnableMap(18, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLead))
                    .Add(New EnableMap(19, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLag))
                    .Add(New EnableMap(20, PrimaryWindingType.WYE))
                    .Add(New EnableMap(21, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLag))
                    .Add(New EnableMap(22, PrimaryWindingType.WYE))
                    .Add(New EnableMap(23, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLead))
                    .Add(New EnableMap(24, PrimaryWindingType.DELTA, DeltaSelectionType.DeltaLag))
                    .Add(New EnableMap(25, PrimaryWindingType.WYE))
                End With
            End If
        End Sub
        ''' <summary>
        ''' Each entry's Idx is written to equal its list position, and GetSecondaryMap(idx) and
        ''' SelectedInfo.SecondaryIndex depend on that. The leading d, y or z letter of the text
        ''' goes with a DAC/DAB, WYE or ZAC/ZAB connection in every row.
        ''' </summary>
        Private Sub InitSecondaryValueMap()
            Dim l As List(Of ValueMap)
            If _valueMap Is Nothing Then
                _valueMap = New List(Of ValueMap)
                l = _valueMap
                With l
                    .Add(New ValueMap(0, "d0", TransformerConnectionType.DAC, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(1, "d1", TransformerConnectionType.DAC, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(2, "d2", TransformerConnectionType.DAC, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(3, "d4", TransformerConnectionType.DAB, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(4, "d5", TransformerConnectionType.DAB, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(5, "d6", TransformerConnectionType.DAC, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(6, "d7", TransformerConnectionType.DAC, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(7, "d8", TransformerConnectionType.DAC, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(8, "d10", TransformerConnectionType.DAB, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(9, "d11", TransformerConnectionType.DAB, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(10, "y0", TransformerConnectionType.WYE, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(11, "y1", TransformerConnectionType.WYE, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(12, "y5", TransformerConnectionType.WYE, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(13, "y6", TransformerConnectionType.WYE, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(14, "y7", TransformerConnectionType.WYE, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(15, "y11", TransformerConnectionType.WYE, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(16, "z0", TransformerConnectionType.ZAC, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(17, "z1", TransformerConnectionType.ZAC, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(18, "z2", TransformerConnectionType.ZAC, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(19, "z4", TransformerConnectionType.ZAB, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(20, "z5", TransformerConnectionType.ZAB, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(21, "z6", TransformerConnectionType.ZAC, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(22, "z7", TransformerConnectionType.ZAC, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(23, "z8", TransformerConnectionType.ZAC, PhaseRelationshipType.A, PolarityType.Reverse))
                    .Add(New ValueMap(24, "z10", TransformerConnectionType.ZAB, PhaseRelationshipType.A, PolarityType.Normal))
                    .Add(New ValueMap(25, "z11", TransformerConnectionType.ZAB, PhaseRelationshipType.A, PolarityType.Normal))
                End With
            End If
        End Sub

        ''' <summary>
        ''' A single row of connection settings. ReverseCurrent holds the polarity that is copied
        ''' into IECData.Polarity and compared by IsMatch.
        ''' </summary>
        Public Class ValueMap
            Public Idx As Integer
            Public IECSubString As String = String.Empty
            Public Connection As TransformerConnectionType
            Public PhaseRelationship As PhaseRelationshipType
            Public ReverseCurrent As PolarityType
            Sub New(ByVal index As Integer, ByVal iecSubStr As String, ByVal ct As TransformerConnectionType, ByVal pr As PhaseRelationshipType, ByVal rc As PolarityType)
                Idx = index
                Connection = ct
                PhaseRelationship = pr
                ReverseCurrent = rc
                IECSubString = iecSubStr
            End Sub
        End Class
        ''' <summary>
        ''' The two-argument constructor leaves DeltaSelection at None, which is what every WYE row
        ''' uses.
        ''' </summary>
        Private Class EnableMap
            Public Idx As Integer
            Public PrimaryViewType As PrimaryWindingType = PrimaryWindingType.Disabled
            Public DeltaSelection As DeltaSelectionType = DeltaSelectionType.None
            Sub New(ByVal index As Integer, ByVal pvt As PrimaryWindingType, ByVal dSel As DeltaSelectionType)
                Idx = index
                PrimaryViewType = pvt
                DeltaSelection = dSel
            End Sub
            Sub New(ByVal index As Integer, ByVal pvt As PrimaryWindingType)
                Idx = index
                PrimaryViewType = pvt
            End Sub
        End Class
    End Class
#End Region

#Region "IEC Data Parser"
    Private Class IECDataParser
        ''' <summary>
        ''' Rejects invalid selections first, then writes each winding in turn. For example, take T1
        ''' as a DELTA primary and T2 with secondary index 2. The primary's delta selection comes
        ''' from enable entry 2, which is DeltaLead, so T1 gets DAB and "D", and T2 gets "d2" with
        ''' DAC, phase A and Normal polarity.
        ''' </summary>
        Public Shared Function ParseSelectedInfo(ByVal si As SelectedInfo, ByVal iec As IECCommon) As Boolean
            Try
                If Not si.IsValidConfig() Then
                    Return False
                End If
                For x As Integer = 0 To NumWindings - 1
                    If si.IsPrimary(x) Then
                        ' The primary's delta choice depends on the first selected secondary table
                        ' index, whichever winding holds it. With no secondary selected this is
                        ' -1, which gives None and so a DAC delta.
                        Dim commIdx As Integer = si.FindFirstSelectedSecondaryIndex()
                        Dim dst As DeltaSelectionType = iec.DM.GetDeltaType(commIdx)
                        SetPrimary(ToWN(x), si.PrimaryIndex.Item(x), iec.IECD, iec.DM, dst)
                    ElseIf si.SecondaryIndex.Item(x) >= 0 Then
                        Dim vmap As DataMap.ValueMap = iec.DM.GetSecondaryMap(si.SecondaryIndex.Item(x))
                        iec.IECD.Connection.Item(x) = vmap.Connection
                        iec.IECD.PhaseRelationship.Item(x) = vmap.PhaseRelationship
                        iec.IECD.Polarity.Item(x) = vmap.ReverseCurrent
                        iec.IECD.CircuitType.Item(x) = DifferentialCircuitType.Secondary
                        iec.IECD.IECString.Item(x) = vmap.IECSubString
                    Else
                        iec.IECD.CircuitType.Item(x) = DifferentialCircuitType.None
                        iec.IECD.IECString.Item(x) = String.Empty
                    End If
                Next
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Primary types other than WYE and DELTA write nothing, so that winding keeps whatever
        ''' IECData already held.
        ''' </summary>
        Private Shared Sub SetPrimary(ByVal wn As WindingNumber, ByVal pwt As PrimaryWindingType, ByVal iec As IECData, _
                               ByVal dataMap As DataMap, _
                               ByVal deltaType As DeltaSelectionType)
            Select Case pwt
                Case PrimaryWindingType.WYE
                    Dim vmap As DataMap.ValueMap = dataMap.GetPrimaryWYEMap
                    iec.Connection.Item(wn) = vmap.Connection
                    iec.PhaseRelationship.Item(wn) = vmap.PhaseRelationship
                    iec.Polarity.Item(wn) = vmap.ReverseCurrent
                    iec.CircuitType.Item(wn) = DifferentialCircuitType.Primary
                    iec.IECString.Item(wn) = vmap.IECSubString
                Case PrimaryWindingType.DELTA
                    Dim vmap As DataMap.ValueMap = dataMap.GetPrimaryDeltaMap(deltaType)
                    iec.Connection.Item(wn) = vmap.Connection
                    iec.PhaseRelationship.Item(wn) = vmap.PhaseRelationship
                    iec.Polarity.Item(wn) = vmap.ReverseCurrent
                    iec.CircuitType.Item(wn) = DifferentialCircuitType.Primary
                    iec.IECString.Item(wn) = vmap.IECSubString
            End Select
        End Sub

        ''' <summary>
        ''' Rebuilds a selection only when every winding is accounted for. Each winding must be
        ''' empty, a primary whose fields match the primary map, or a secondary whose text and
        ''' fields match a table row. Otherwise it returns Nothing.
        ''' </summary>
        Public Shared Function ToSelectedInfo(ByVal iec As IECCommon) As SelectedInfo
            Dim validConfig As Integer = 0
            Dim si As SelectedInfo = New SelectedInfo
            Dim vmap As DataMap.ValueMap = Nothing
            ' At least one winding must hold exactly "Y" or "D", so two secondaries with no
            ' primary are rejected here.
            If String.IsNullOrEmpty(iec.IECD.GetIECConfigType) Then
                Return Nothing
            End If
            ' vm ends up as the lookup for the last winding whose text is neither "Y" nor "D". It
            ' can be Nothing if that text is not in the table. It sets which delta map a "D"
            ' primary is checked against.
            Dim vm As DataMap.ValueMap = Nothing
            For x As Integer = 0 To NumWindings - 1
                If Not String.IsNullOrEmpty(iec.IECD.IECString.Item(x)) Then
                    If Not (iec.IECD.IECString.Item(x) = IECWYEText Or iec.IECD.IECString.Item(x) = IECDeltaText) Then
                        vm = iec.DM.GetSecondaryMap(iec.IECD.IECString.Item(x))
                    End If
                End If
            Next
            For x As Integer = 0 To NumWindings - 1
                ' Empty text counts as a valid disabled winding, whatever its other fields hold.
                If String.IsNullOrEmpty(iec.IECD.IECString.Item(x)) Then
                    si.PrimaryIndex.Item(x) = PrimaryWindingType.Disabled
                    si.PrimaryText.Item(x) = String.Empty
                    si.SecondaryText.Item(x) = String.Empty
                    si.SecondaryIndex.Item(x) = -1
                    validConfig += 1
                    Continue For
                ElseIf iec.IECD.IECString.Item(x) = IECWYEText And iec.IECD.IsPrimary(x) Then
                    vmap = iec.DM.GetPrimaryWYEMap
                    If IsMatch(x, iec.IECD, vmap) Then
                        si.PrimaryIndex(x) = PrimaryWindingType.WYE
                        si.PrimaryText(x) = "Y"
                        si.SecondaryText(x) = String.Empty
                        si.SecondaryIndex(x) = -1
                        validConfig += 1
                        Continue For
                    End If
                ElseIf iec.IECD.IECString.Item(x) = IECDeltaText And iec.IECD.IsPrimary(x) Then
                    Dim dtype As DeltaSelectionType = DeltaSelectionType.None
                    If vm IsNot Nothing Then
                        dtype = iec.GetDeltaType(vm.Idx)
                    End If
                    vmap = iec.DM.GetPrimaryDeltaMap(dtype)
                    If IsMatch(x, iec.IECD, vmap) Then
                        si.PrimaryIndex(x) = PrimaryWindingType.DELTA
                        si.PrimaryText(x) = "D"
                        si.SecondaryText(x) = String.Empty
                        si.SecondaryIndex(x) = -1
                        validConfig += 1
                        Continue For
                    End If
                End If
                ' Also reached when a primary fails its match. In that case IsSecondary is False
                ' and validConfig is not increased.
                If iec.IECD.IsSecondary(x) Then
                    vmap = iec.DM.GetSecondaryMap(iec.IECD.IECString.Item(x))
                    If vmap IsNot Nothing Then
                        If IsMatch(x, iec.IECD, vmap) Then
                            si.PrimaryIndex(x) = PrimaryWindingType.None
                            si.PrimaryText(x) = String.Empty
                            si.SecondaryIndex(x) = vmap.Idx
                            si.SecondaryText(x) = iec.IECD.IECString.Item(x)
                            validConfig += 1
                        End If
                    End If
                End If
            Next
            ' Every winding must have increased validConfig exactly once, so a count of 1 out of 2
            ' returns Nothing.
            If validConfig = NumWindings Then
                Return si
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Maps only exact "Y" and "D". Any other text, including empty text, gives Disabled.
        ''' </summary>
        Private Shared Function ToPWT(ByVal iec As String) As PrimaryWindingType
            Select Case iec
                Case IECWYEText : Return PrimaryWindingType.WYE
                Case IECDeltaText : Return PrimaryWindingType.DELTA
            End Select
            Return PrimaryWindingType.Disabled
        End Function
        ''' <summary>
        ''' Compares only connection, phase relationship and polarity. Circuit type and text are
        ''' checked by the callers.
        ''' </summary>
        Private Shared Function IsMatch(ByVal num As Integer, ByVal iecd As IECData, ByVal vmap As DataMap.ValueMap) As Boolean
            Return iecd.Connection.Item(num) = vmap.Connection And _
                iecd.PhaseRelationship.Item(num) = vmap.PhaseRelationship And _
                iecd.Polarity.Item(num) = vmap.ReverseCurrent
        End Function
    End Class
#End Region

#Region "Selected Info by index"
    ''' <summary>
    ''' Parallel per-winding lists, each NumWindings long. A winding is either a primary
    ''' (PrimaryIndex WYE or DELTA with text) or a secondary (SecondaryIndex 0 to 25, or -1 for
    ''' none).
    ''' </summary>
    Public Class SelectedInfo
        Public PrimaryIndex As List(Of PrimaryWindingType)
        Public PrimaryText As List(Of String)
        Public SecondaryText As List(Of String)
        Public SecondaryIndex As List(Of Integer)

        Sub New()
            PrimaryIndex = New List(Of PrimaryWindingType)
            PrimaryText = New List(Of String)
            SecondaryText = New List(Of String)
            SecondaryIndex = New List(Of Integer)
            Reset()
        End Sub
        ''' <summary>
        ''' Refills every list to NumWindings entries as Disabled, empty text and -1. The
        ''' index-based methods below depend on that length.
        ''' </summary>
        Public Sub Reset()
            PrimaryIndex.Clear()
            PrimaryText.Clear()
            SecondaryText.Clear()
            SecondaryIndex.Clear()
            For x As Integer = 0 To NumWindings - 1
                PrimaryIndex.Add(PrimaryWindingType.Disabled)
                PrimaryText.Add(String.Empty)
                SecondaryText.Add(String.Empty)
                SecondaryIndex.Add(-1)
            Next
        End Sub
        ''' <summary>
        ''' Cannot have both primaries set to None in the same configuration.
        ''' </summary>
        ''' <remarks>All disabled = invalid config</remarks>
        Public Function IsValidConfig() As Boolean
            ' Starts at 0.
            Dim numPrimariesSet As Integer
            If IsEverythingDisabled() Then
                Return False
            End If
            For x As Integer = 0 To NumWindings - 1
                If IsPrimary(x) Then
                    numPrimariesSet += 1
                End If
            Next
            ' Two primaries are valid with no secondary. One or zero primaries need at least one
            ' SecondaryIndex of 0 or more. For example, T1 None and T2 None with both indexes at
            ' -1 is not all Disabled, yet it returns False.
            If numPrimariesSet = 2 Then
                Return True
            End If
            Return IsAnySecondarySelected()

        End Function
        ''' <summary>
        ''' Joins primary then secondary text for T1 and then for T2. {"D", ""} with {"", "d2"}
        ''' gives "Dd2", and the reverse order gives "d2D".
        ''' </summary>
        Public Function GetVectorGroupString() As String
            Dim sb As List(Of String) = New List(Of String)
            For x As Integer = 0 To NumWindings - 1
                sb.Add(PrimaryText.Item(x))
                sb.Add(SecondaryText.Item(x))
            Next
            Return String.Join(String.Empty, sb.ToArray)
        End Function
        ''' <summary>
        ''' Only Disabled counts here, so a winding set to None makes this False.
        ''' </summary>
        Public Function IsEverythingDisabled() As Boolean
            For x As Integer = 0 To PrimaryIndex.Count - 1
                If Not PrimaryIndex.Item(x) = PrimaryWindingType.Disabled Then
                    Return False
                End If
            Next
            Return True
        End Function
        Public Function IsDisabled(ByVal idx As Integer) As Boolean
            Return PrimaryIndex.Item(idx) = PrimaryWindingType.Disabled
        End Function
        Public Function IsPrimary(ByVal idx As Integer) As Boolean
            Return PrimaryIndex.Item(idx) = PrimaryWindingType.WYE Or PrimaryIndex.Item(idx) = PrimaryWindingType.DELTA
        End Function
        ''' <summary>
        ''' The loop bound uses SecondaryIndex.Count, which Reset keeps equal to PrimaryIndex.Count.
        ''' It returns the first primary type found, or Disabled if there is none.
        ''' </summary>
        Public Function GetPrimaryType() As PrimaryWindingType
            For i As Integer = 0 To SecondaryIndex.Count - 1
                If PrimaryIndex.Item(i) = PrimaryWindingType.WYE Or PrimaryIndex.Item(i) = PrimaryWindingType.DELTA Then
                    Return PrimaryIndex.Item(i)
                End If
            Next
            Return PrimaryWindingType.Disabled
        End Function
        Public Function IsAnySecondarySelected() As Boolean
            For i As Integer = 0 To SecondaryIndex.Count - 1
                If SecondaryIndex.Item(i) >= 0 Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' Returns the stored table index, not the winding position, or -1 when none is set.
        ''' </summary>
        Public Function FindFirstSelectedSecondaryIndex() As Integer
            For i As Integer = 0 To SecondaryIndex.Count - 1
                If SecondaryIndex.Item(i) >= 0 Then
                    Return SecondaryIndex.Item(i)
                End If
            Next
            Return -1
        End Function
    End Class
#End Region

#Region "IEC Data"
    ''' <summary>
    ''' Five parallel lists indexed by winding position. Reset keeps each one exactly NumWindings
    ''' long.
    ''' </summary>
    Private Class IECData
        Public Property Connection As List(Of TransformerConnectionType)
        Public Property Polarity As List(Of PolarityType)
        Public Property PhaseRelationship As List(Of PhaseRelationshipType)
        Public Property CircuitType As List(Of DifferentialCircuitType)
        Public Property IECString As List(Of String)
        Sub New()
            Connection = New List(Of TransformerConnectionType)
            Polarity = New List(Of PolarityType)
            PhaseRelationship = New List(Of PhaseRelationshipType)
            CircuitType = New List(Of DifferentialCircuitType)
            IECString = New List(Of String)
            Reset()
        End Sub
        ''' <summary>
        ''' Defaults to no connection, Normal polarity, phase A, no circuit type and empty text,
        ''' which ToSelectedInfo treats as a disabled winding.
        ''' </summary>
        Public Sub Reset()
            Connection.Clear()
            Polarity.Clear()
            PhaseRelationship.Clear()
            CircuitType.Clear()
            IECString.Clear()
            For x As Integer = 0 To NumWindings - 1
                Connection.Add(TransformerConnectionType.None)
                Polarity.Add(PolarityType.Normal)
                PhaseRelationship.Add(PhaseRelationshipType.A)
                CircuitType.Add(DifferentialCircuitType.None)
                IECString.Add(String.Empty)
            Next
        End Sub
        Public Function IsPrimary(ByVal idx As Integer) As Boolean
            Return CircuitType.Item(idx) = DifferentialCircuitType.Primary
        End Function
        Public Function IsSecondary(ByVal idx As Integer) As Boolean
            Return CircuitType.Item(idx) = DifferentialCircuitType.Secondary
        End Function
        ''' <summary>
        ''' Joins the raw stored text directly, unlike IECCommon.GetVectorGroupString, so it does
        ''' not depend on the fields matching.
        ''' </summary>
        Public Function GetVectorGroupString() As String
            Dim sb As List(Of String) = New List(Of String)
            For x As Integer = 0 To NumWindings - 1
                sb.Add(IECString.Item(x))
            Next
            Return String.Join(String.Empty, sb.ToArray)
        End Function
        ''' <summary>
        ''' Returns "Y" or "D" from the first winding holding exactly one of them, or an empty
        ''' string. ToSelectedInfo treats an empty result as having no primary.
        ''' </summary>
        Public Function GetIECConfigType() As String
            Dim src As String = String.Empty
            For x As Integer = 0 To NumWindings - 1
                If IECString.Item(x) = IECWYEText Then
                    src = IECWYEText
                    Exit For
                ElseIf IECString.Item(x) = IECDeltaText Then
                    src = IECDeltaText
                    Exit For
                End If
            Next
            Return src
        End Function
        ''' <summary>
        ''' Reads positions 0 and 1 directly for the T1 and T2 blocks, then ends with the raw
        ''' vector-group text.
        ''' </summary>
        Public Shadows Function ToString() As String
            Dim sb As Text.StringBuilder = New Text.StringBuilder
            sb.AppendLine("T1Connection: " & Connection.Item(0).ToString)
            sb.AppendLine("T1DifferentialCircuit: " & CircuitType.Item(0).ToString)
            sb.AppendLine("T1ReverseCurrent: " & Polarity.Item(0).ToString)
            sb.AppendLine("T1PhaseRelationship: " & PhaseRelationship.Item(0).ToString)
            sb.AppendLine("")
            sb.AppendLine("T2Connection: " & Connection.Item(1).ToString)
            sb.AppendLine("T2DifferentialCircuit: " & CircuitType.Item(1).ToString)
            sb.AppendLine("T2ReverseCurrent: " & Polarity.Item(1).ToString)
            sb.AppendLine("T2PhaseRelationship: " & PhaseRelationship.Item(1).ToString)
            sb.AppendLine("")
            sb.AppendLine("VectorGroupString: " & GetVectorGroupString)
            Return sb.ToString
        End Function

        ''' <summary>
        ''' An out-of-range idx raises ArgumentOutOfRangeException, which becomes False. An
        ''' undefined comboIndex is stored as it is.
        ''' </summary>
        Public Function TryParseConnection(ByVal idx As Integer, ByVal comboIndex As Integer) As Boolean
            Try
                Connection.Item(idx) = CType(comboIndex, TransformerConnectionType)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        Public Function TryParsePolarity(ByVal idx As Integer, ByVal comboIndex As Integer) As Boolean
            Try

                Polarity.Item(idx) = CType(comboIndex, PolarityType)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        Public Function TryParsePhase(ByVal idx As Integer, ByVal comboIndex As Integer) As Boolean
            Try
                PhaseRelationship.Item(idx) = CType(comboIndex, PhaseRelationshipType)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        Public Function TryParseCircuitType(ByVal idx As Integer, ByVal comboIndex As Integer) As Boolean
            Try
                CircuitType.Item(idx) = CType(comboIndex, DifferentialCircuitType)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
    End Class
#End Region

End Class
