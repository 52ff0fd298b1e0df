' Builds an in-memory store of logic boxes from link descriptions passed in one at a time. Each
' box is split into numbered levels, and each level into sub-levels, one per gate node. The public
' Add methods first load the shared context fields: box, level, link, node number, gate type and
' position. They then descend through FindOrMakeSubLevel, GetSetStuff, SetLevel and SetSubLevel,
' which find or create the box, level and sub-level and record BPI numbers in its input and output
' buckets and link numbers in its link bucket. Links that skip levels are carried through a chain
' of buffer sub-levels, one per intermediate level. The Get string methods and PrintOut read the
' store back as colon- and comma-separated text, trace lines go to the PLCText file through the
' file handler, and Reset empties the store between builds.
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports System.IO

Namespace LogicCompilerOrg2020
	''' <summary>
	''' The Logic Box Parser is what takes the lists of nodes and links
	''' and creates the ProgrammableLogicBoxStore. 
	''' The store is the data structure used further down the compile stream
	''' to get down to Basler bytecode.
	''' </summary>
	Public Class ProgrammableLogicMaster

#Region " Member Variables "
		''' <summary>
		''' Starts True and is only ever cleared: by CreateNewSubLevel when the gate code lookup
		''' yields "ERR", and by PrintOut when the box checks fail. Nothing here sets it back to
		''' True, Reset included.
		''' </summary>
		Public CodeIsGood As Boolean = True
		''' <summary>
		''' Overwritten on every PLCcodeHappinessCheck call, so after PrintOut it holds the text
		''' from the last check run, which may be empty when that check passed.
		''' </summary>
		Public WhyCodeIsBad As String
		''' <summary>
		''' Node number given to every buffer sub-level made for entry points, exit points and
		''' level-skipping links. Because SetSubLevel matches sub-levels by NodeNumber first,
		''' buffers landing on the same level gather into one shared sub-level with several inputs
		''' and outputs.
		''' </summary>
		Public BufferNodeNumber As Integer = 99999

		''' <summary>
		''' The single box store that every build method fills and every read method queries; Reset
		''' clears it in place rather than replacing it.
		''' </summary>
		Dim pls As ProgrammableLogicBoxStore = New ProgrammableLogicBoxStore()
		''' <summary>
		''' Context fields from here down to SpecialLCM are set by the Add methods before they
		''' descend. GetSetStuff, SetLevel and SetSubLevel read these fields instead of taking
		''' parameters, so any field a caller leaves unset still carries the value from the previous
		''' Add call.
		''' </summary>
		Dim BoxNumber As Integer
		Dim BoxMoniker As String
		Dim LevelNumber As Integer
		Dim LinkNumber As Integer
		Dim NodeNumber As Integer
		Dim NodesCounterTimerNumber As Integer
		Dim NodesLCM As LogicComponentMnemonics
		Dim NodesPosition As System.Drawing.Point
		Dim NodesLayer As Integer = 4
		''' <summary>
		''' True for counters and the two priority latches. It makes SetSubLevel and GetSetBox
		''' overwrite input slots at NodeIn.InputPosition instead of appending, which depends on
		''' CreateNewSubLevel having pre-filled those slots.
		''' </summary>
		Dim SpecialLCM As Boolean
		''' <summary>
		''' Highest level number, where exit buffers sit. SetSubLevel treats outputs differently at
		''' this level, the string getters choose the exit format by it, and AddNextLeftPoint clamps
		''' targets to it. With its default of 0, level 0 would also count as the last level, so it
		''' needs a value before points are added.
		''' </summary>
		Public MaxPLlevel As Integer
		Dim BucketPlaceHolder As Integer = -1
		''' <summary>
		''' Receives every trace line written during the build and the checks.
		''' </summary>
		Private _myFileHandler As ICompilerFileHandler
#End Region

#Region " Public Procedure - Constructor "
		''' <summary>
		''' Every build and check method writes through this handler, so it has to be usable before
		''' any Add method or PrintOut is called.
		''' </summary>
		Public Sub New(ByVal fileHandler As ICompilerFileHandler)
			_myFileHandler = fileHandler
		End Sub
#End Region

#Region " Public Procedure - Flush the Logic Box Store "
		''' <summary>
		''' Only the box store is emptied; CodeIsGood, WhyCodeIsBad, MaxPLlevel and the context
		''' fields keep their values.
		''' </summary>
		Public Sub Reset()
			pls.Clear()
		End Sub
#End Region

#Region " Private Based Methods - The business end of a Logic Box store - Don't touch "

#Region " Set Stuff "
		''' <summary>
		''' Look for the logic level number and delegate to the
		''' level's setSublevel method.
		''' </summary>
		Private Sub SetLevel(ByRef box As ProgrammableLogicBoxStore.ProgLogBoxItem, _
			ByRef NodeIn As Node3D, ByRef NodeOut As Node3D)

			' Finds the level in this box whose LevelNumber equals the LevelNumber field by a
			' linear scan, creating it when absent, then hands it to SetSubLevel together with the
			' two nodes.
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Set Level " & Me.LevelNumber.ToString)
			Dim levelIndex As Integer = -1

			Dim loopvar As Integer
			For loopvar = 0 To box.ProgLogicLevels.Count - 1
				If box.ProgLogicLevels(loopvar).LevelNumber = _
					LevelNumber Then
					levelIndex = loopvar
					Exit For
				End If
			Next

			' New levels are appended, so ProgLogicLevels follows creation order rather than level
			' number; that is why every lookup scans by LevelNumber instead of indexing.
			If levelIndex < 0 Then
				Dim newLevel As ProgrammableLogicLevelStore.ProgLogLevel = _
				New ProgrammableLogicLevelStore.ProgLogLevel()

				newLevel.LevelNumber = Me.LevelNumber
				box.ProgLogicLevels.Add(newLevel)
				levelIndex = box.ProgLogicLevels.Count - 1

				' Shows a blocking message box but keeps the new level; the build carries on.
				If Me.LevelNumber > MaxPLlevel Then
					MsgBox("Adding a new level to the PLC store " & _
					"beyond the MaxPLlevel can't be good!", MsgBoxStyle.Critical)
				End If
			End If

			' Trace only: logs the first input BPI held at list position 2 (not level number 2),
			' sub-level 0. A missing level, sub-level or entry throws, and the catch writes a
			' placeholder line instead. Nothing here changes the store.
			Try
				Dim tmpNode As Node3D = CType(box.ProgLogicLevels(2).ProgLogicSubLevels(0).InputBPIbucket(0), Node3D)
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-->> First Input Bucket lev 2 subLev 0==" & tmpNode.BPI.ToString)
			Catch ex As Exception
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-->> I got nothin on level 2, sub level 0, left side/input ")
			End Try

			' The same trace probe, for the first output BPI at that position.
			Try
				Dim tmpNode As Node3D = CType(box.ProgLogicLevels(2).ProgLogicSubLevels(0).OutputBPIbucket(0), Node3D)
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-->> First Output Bucket lev 2 subLev 0==" & tmpNode.BPI.ToString)
			Catch ex As Exception
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-->> I got nothin on level 2, sub level 0, right side/output")
			End Try

			' NodeIn and NodeOut pass ByRef all the way down, so a NodeOut replaced or rewritten
			' in SetSubLevel reaches the Add method's caller.
			Me.SetSubLevel(box.ProgLogicLevels(levelIndex), NodeIn, NodeOut)
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "---------- Set Level departure -------")
		End Sub 'SetLevel
#End Region

		''' <summary>
		''' Finds or creates the sub-level for the NodeNumber field on this level. It records the
		''' input BPI from NodeIn, the output BPI from NodeOut and the LinkNumber field in that
		''' sub-level's buckets. A BPI of -1 on either side draws the level's next BPI and writes it
		''' back into the node; -99 leaves that side untouched. NodeOut may be swapped for a node
		''' already stored in the sub-level.
		''' </summary>
		Private Sub SetSubLevel(ByRef level As ProgrammableLogicLevelStore.ProgLogLevel, _
			ByRef NodeIn As Node3D, ByRef NodeOut As Node3D)
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Set Sub Level " & level.LevelNumber.ToString & " on link # " & Me.LinkNumber.ToString)
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Node In BPI = " & NodeIn.BPI.ToString & " Node Out BPI = " & NodeOut.BPI.ToString)
			' Set when this call appends a new input, so the output step can take that input back
			' out for a buffer on the last level.
			Dim pushBoolean As Boolean = False

			Dim subLevelIndex As Integer = -1
			Dim loopvar As Integer
			Dim loopvar2 As Integer
			' The first sub-level with a matching NodeNumber decides the outcome. If it already
			' lists this link, NodeOut becomes the output stored for it. Otherwise NodeOut is
			' kept, redirected to output 0, or reset to -1 so a fresh output BPI is drawn below.
			For loopvar = 0 To level.ProgLogicSubLevels.Count - 1
				If level.ProgLogicSubLevels(loopvar).NodeNumber = NodeNumber Then
					If level.ProgLogicSubLevels(loopvar).LinkBucket.Contains(LinkNumber) Then
						subLevelIndex = loopvar
						' The link's position in LinkBucket is used as the index into
						' OutputBPIbucket. If that position has no output, the catch gives NodeOut
						' a new node whose BPI is -2929.
						loopvar2 = level.ProgLogicSubLevels(loopvar).LinkBucket.IndexOf(LinkNumber)
						Try
							NodeOut = CType(level.ProgLogicSubLevels(loopvar).OutputBPIbucket(loopvar2), Node3D)
							_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> NodeOut modification " & NodeOut.BPI.ToString)
						Catch ex As Exception
							_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> ERROR trying to do a NodeOut modification " & NodeOut.BPI.ToString)
							Dim BadNode As Node3D = New Node3D
							BadNode.BPI = -2929
							NodeOut = BadNode
							_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> [CATCH] NodeOut modification " & NodeOut.BPI.ToString)
						End Try

						Exit For
					Else
						subLevelIndex = loopvar
						' The Then branch is empty: with NodeOut at -99, or on the last level,
						' NodeOut stays as the caller passed it.
						If NodeOut.BPI = -99 Or level.LevelNumber = MaxPLlevel Then
						Else
							' A non-buffer gate that already has an output makes every further
							' link reuse output 0. Example: an existing gate whose output bucket
							' holds BPI 7 receives a new link, and NodeOut becomes that stored
							' node with BPI 7.
							If Not (NodesLCM = LogicComponentMnemonics.Buffer) And _
								level.ProgLogicSubLevels(loopvar).OutputBPIbucket.Count > 0 Then
								NodeOut = CType(level.ProgLogicSubLevels(loopvar).OutputBPIbucket(0), Node3D)
								_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> NodeOut modification " & NodeOut.BPI.ToString)
								Exit For
							Else
								' Buffers, and gates with no output yet, get -1 so the output step
								' draws a new BPI instead of reusing one.
								NodeOut.BPI = -1
								_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "NodeOut modification to -1")
								Exit For
							End If
						End If
					End If
				End If
			Next
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Set Sub Level index " & subLevelIndex.ToString)

			' No sub-level matched this node number. CreateNewSubLevel builds one, pre-filling
			' input slots for counters and latches, and appends it to the level.
			If subLevelIndex < 0 Then
				Dim newSubLevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel = _
				  Me.CreateNewSubLevel(Me.NodeNumber, Me.NodesLCM, Me.NodesCounterTimerNumber)
				level.ProgLogicSubLevels.Add(newSubLevel)
				subLevelIndex = level.ProgLogicSubLevels.Count - 1

				' A brand-new sub-level has no output to share, so NodeOut is forced to -1 to draw
				' one, unless output is being skipped (-99) or this is the last level.
				If Not NodeOut.BPI = -99 And Not level.LevelNumber = MaxPLlevel Then
					NodeOut.BPI = -1
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "NodeOut modification to -1")
				End If
			End If
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Set Sub Level index " & subLevelIndex.ToString)

			Dim subLevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel = level.ProgLogicSubLevels(subLevelIndex)
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Input Bucket count = " & subLevel.InputBPIbucket.Count.ToString & " Output Bucket count = " & subLevel.OutputBPIbucket.Count.ToString)

			' Gate type and position are overwritten on every call, so the last link processed for
			' a sub-level sets them.
			subLevel.LogicComponentMoniker = NodesLCM
			subLevel.UpperLeft = NodesPosition


			'over hauled this logic so that the input bPI is taken at the input side of the gate
			'MOST of the time this right. BUT if there is feed back, then it's more complicated.
			'feed back in level 1 is pointless, so we will ignore that.

			If NodeIn.BPI = -1 Then
				' Input side. -1 draws NextBPIin and writes it back into NodeIn, -99 skips the
				' input, and any other BPI is used as given. Counters and latches replace their
				' slot; other gates append a copy. Only an appended input sets pushBoolean and
				' PushBPIin.
				NodeIn.BPI = level.NextBPIin
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "NodeOut modification to -1")
				Dim newDupe As Node3D = New Node3D
				If SpecialLCM Then
					newDupe.BPI = NodeIn.BPI
					' Indexing needs InputPosition inside the pre-filled slots: 0 to 2 for
					' counters, 0 to 1 for latches. The Add methods lower InputPosition by one
					' before descending, so a position of 3 from the caller becomes 2, the
					' counter's third slot.
					subLevel.InputBPIbucket.Item(NodeIn.InputPosition) = newDupe
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "== Input Bucket Mod " & newDupe.BPI.ToString)

				Else
					newDupe.BPI = NodeIn.BPI
					subLevel.InputBPIbucket.Add(newDupe)
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add " & newDupe.BPI.ToString)
					pushBoolean = True
					level.PushBPIin = newDupe.BPI
				End If

			ElseIf Not NodeIn.BPI = -99 Then
				' For a known BPI, special gates overwrite their slot and an empty bucket takes it
				' directly. A BPI already in the bucket is dropped, except for a buffer whose
				' output BPI is not yet present. Any other BPI is appended.
				Dim newDupe As Node3D = New Node3D
				newDupe.BPI = NodeIn.BPI

				If SpecialLCM Then
					'i'm going to replace
					subLevel.InputBPIbucket.Item(NodeIn.InputPosition) = newDupe
					level.PushBPIin = newDupe.BPI

					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add (special LCM) " & newDupe.BPI.ToString)
				ElseIf subLevel.InputBPIbucket.Count = 0 Then
					subLevel.InputBPIbucket.Add(newDupe)
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add " & newDupe.BPI.ToString)
					pushBoolean = True
					level.PushBPIin = newDupe.BPI
				ElseIf Me.IsBPIinBucket(newDupe.BPI, subLevel.InputBPIbucket) Then

					' Both the input and the output BPI are already recorded here, so this link
					' adds nothing on the input side.
					If IsBPIinBucket(NodeOut.BPI, subLevel.OutputBPIbucket) Then
						_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Skipped Input Bucket Add " & NodeIn.BPI.ToString)

					Else
						' Only buffers accept a repeated input BPI; for any other gate the
						' duplicate is dropped without logging.
						If NodesLCM = LogicComponentMnemonics.Buffer Then
							subLevel.InputBPIbucket.Add(newDupe)
							_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add (not found) " & newDupe.BPI.ToString)

							pushBoolean = True
							level.PushBPIin = newDupe.BPI
						End If

					End If
				Else
					subLevel.InputBPIbucket.Add(newDupe)
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add (not found) " & newDupe.BPI.ToString)

					pushBoolean = True
					level.PushBPIin = newDupe.BPI
				End If
			End If

			Dim newDupe2 As New Node3D

			' A -1 output draws NextBPIout only while the sub-level has fewer outputs than inputs.
			' Example: a buffer with 2 inputs and 1 output gets a second output, while 1 input and
			' 1 output skips it. The link number is recorded in both cases.
			If NodeOut.BPI = -1 Then
				If subLevel.OutputBPIbucket.Count < subLevel.InputBPIbucket.Count Then

					NodeOut.BPI = level.NextBPIout
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "NodeOut modification to -1")

					newDupe2.BPI = NodeOut.BPI
					subLevel.OutputBPIbucket.Add(newDupe2)
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Output Bucket Add " & newDupe2.BPI.ToString)
				Else
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Skipped Output bucket add because imbalance.")
				End If
				subLevel.LinkBucket.Add(LinkNumber)
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Link Bucket Add " & LinkNumber.ToString)

			ElseIf Not NodeOut.BPI = -99 Then
				' The output BPI is already present, so neither an output nor a link is added. A
				' last-level buffer that gained an input in this same call has that input removed
				' again.
				If Me.IsBPIinBucket(NodeOut.BPI, subLevel.OutputBPIbucket) Then
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "No Output Bucket Add (Link #) " & LinkNumber.ToString)

					If pushBoolean = True And level.LevelNumber = MaxPLlevel And subLevel.LogicComponentMoniker = LogicComponentMnemonics.Buffer Then
						'if a new input was added and the gate type is buffer
						'then the BPI in needs to be pulled in and the 
						'link needs to be removed because it is a dead link, because 
						'this is a hidden buffer as the final step of 2007 compile rules.
						subLevel.InputBPIbucket.RemoveAt(subLevel.InputBPIbucket.Count - 1)
						Dim pushBPI As Integer = level.PreviousBPIin
						_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "<== Input Bucket Removal (Link #) " & LinkNumber.ToString)
					End If

				Else

					' New output BPI: the output and the link are appended together, so their
					' positions move in step here.
					newDupe2.BPI = NodeOut.BPI
					subLevel.OutputBPIbucket.Add(newDupe2)
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Output Bucket Add " & newDupe2.BPI.ToString)
					subLevel.LinkBucket.Add(LinkNumber)
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Link Bucket Add " & LinkNumber.ToString)

				End If
			End If

			subLevel = Nothing

			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "------------------- Happy Check ---------------")
			' The sub-level's own check is only logged; it does not change CodeIsGood or the
			' return path.
			If level.ProgLogicSubLevels(subLevelIndex).AmIHappy = True Then
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "The Sublevels are happy.")
			Else
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "SubLevels are NOT happy. " & level.ProgLogicSubLevels(subLevelIndex).WhyAmIHappy)
			End If
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "------------------- Set Sub Level departure ---------------")

		End Sub 'SetSubLevel

		''' <summary>
		''' Linear scan that returns True at the first element whose BPI matches; an empty bucket
		''' gives False. Every element must be a Node3D, or the For Each conversion throws.
		''' </summary>
		Private Function IsBPIinBucket(ByVal thisBPI As Integer, _
		ByVal thisBucket As ArrayList) As Boolean
			Dim b As Boolean = False

			For Each element As Node3D In thisBucket
				If thisBPI = element.BPI Then
					b = True
					Exit For
				End If
			Next

			Return b
		End Function

		''' <summary>
		''' Makes a sub-level carrying the node number, gate type and counter/timer number. Counters
		''' get three placeholder inputs with BPI -290 and priority latches get two, so that later
		''' links can overwrite them by InputPosition. Other gate types start with an empty input
		''' bucket.
		''' </summary>
		Private Function CreateNewSubLevel( _
		ByVal nodeNum As Integer, _
		ByVal lcm As LogicComponentMnemonics, _
		ByVal ctn As Integer) As ProgrammableLogicSubLevelStore.ProgLogSubLevel
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Create New Sub Level for node # " & nodeNum.ToString)
			Dim rval As ProgrammableLogicSubLevelStore.ProgLogSubLevel = New ProgrammableLogicSubLevelStore.ProgLogSubLevel()

			With rval
				.NodeNumber = nodeNum
				.LogicComponentMoniker = lcm
				.CounterTimerNumber = ctn
			End With

			Dim aNode As New Node3D
			With aNode
				.BPI = -290
				.NodeName = LogicComponentHelpers.LcmEnumToPLCCode(lcm)
				' An unknown gate type marks the whole build as bad, but the sub-level is still
				' returned and used.
				If .NodeName = "ERR" Then
					CodeIsGood = False
					WhyCodeIsBad = "Gate type was mangled"
				End If

			End With

			If lcm = LogicComponentMnemonics.Counter Then
				rval.InputBPIbucket.Add(aNode)
				rval.InputBPIbucket.Add(aNode)
				rval.InputBPIbucket.Add(aNode)

			ElseIf lcm = LogicComponentMnemonics.ResetPriorityLatch Or lcm = LogicComponentMnemonics.SetPriorityLatch Then
				rval.InputBPIbucket.Add(aNode)
				rval.InputBPIbucket.Add(aNode)

			End If

			Return rval
		End Function

#Region " Find or make Sub Level Box/Level (old way of doing things) "

		''' <summary>
		''' Finds the box whose number equals the BoxNumber field by a linear scan. If none exists,
		''' it appends a new box named from BoxMoniker, which is the only point where a box name is
		''' set on this path. It then descends to SetLevel. MadeNewBox always comes back False from
		''' this method.
		''' </summary>
		Private Sub GetSetStuff(ByRef NodeIn As Node3D, ByRef NodeOut As Node3D, ByRef MadeNewBox As Boolean)
			MadeNewBox = False ' I'll trust but verify

			Dim nbx As New ProgrammableLogicBoxStore.ProgLogBoxItem

			Dim boxIndex As Integer = -1

			Dim loopvar As Integer
			For loopvar = 0 To pls.Count - 1
				If pls(loopvar).BoxNumber = BoxNumber Then
					boxIndex = loopvar
					Exit For
				End If
			Next

			' A new box starts without levels; SetLevel creates them as links reach each level
			' number.
			If boxIndex < 0 Then
				Dim newBox As New ProgrammableLogicBoxStore.ProgLogBoxItem
				newBox.BoxNumber = BoxNumber
				newBox.BoxName = BoxMoniker
				pls.Add(newBox)
				boxIndex = pls.Count - 1
			End If

			' Call SetLevel which will find or create the level. delegate down.
			Me.SetLevel(pls.Item(boxIndex), NodeIn, NodeOut)
		End Sub 'GetSetStuff

		''' <summary>
		''' Returns an existing box with this number untouched, ignoring every other argument.
		''' Otherwise it builds a box with one level and one sub-level, fills that sub-level from
		''' BPIin and BPIout using the same -1/-99 rules as SetSubLevel, appends the box, and sets
		''' MadeNewBox. Unlike SetSubLevel, it stores NodeIn and NodeOut themselves rather than new
		''' nodes.
		''' </summary>
		Private Function GetSetBox(ByVal index As Integer, ByVal levNumber As Integer, _
		 ByVal nodeNum As Integer, ByVal lcm As LogicComponentMnemonics, _
		 ByRef BPIin As Integer, ByRef BPIout As Integer, ByRef MadeNewBox As Boolean, _
		 ByVal CTn As Integer, ByRef NodeIn As Node3D, ByRef NodeOut As Node3D, ByVal NewBoxName As String) _
		 As ProgrammableLogicBoxStore.ProgLogBoxItem
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Get Set Box " & index.ToString & " (level " & levNumber.ToString & " )")

			MadeNewBox = False ' I'll trust but verify

			Dim retStore As New ProgrammableLogicBoxStore.ProgLogBoxItem

			For Each retStore In pls
				If retStore.BoxNumber = index Then
					' Found It!
					Return retStore
				End If
			Next

			MadeNewBox = True

			Dim newStore As New ProgrammableLogicBoxStore.ProgLogBoxItem
			newStore.BoxNumber = index
			newStore.BoxName = NewBoxName

			Dim newLevel As New ProgrammableLogicLevelStore.ProgLogLevel
			newStore.ProgLogicLevels.Add(newLevel)
			newStore.ProgLogicLevels(0).LevelNumber = levNumber
			Dim newSubLevel As New ProgrammableLogicSubLevelStore.ProgLogSubLevel
			newSubLevel = Me.CreateNewSubLevel(nodeNum, lcm, CTn)

			newStore.ProgLogicLevels(0).ProgLogicSubLevels.Add(newSubLevel)
			newStore.ProgLogicLevels(0).ProgLogicSubLevels(0).NodeNumber = nodeNum
			newStore.ProgLogicLevels(0).ProgLogicSubLevels(0).LogicComponentMoniker = lcm

			With newStore.ProgLogicLevels(0).ProgLogicSubLevels(0)
				' -1 draws the level's next input BPI, -99 leaves the input empty, and any other
				' value is taken as given; counters and latches overwrite their slot instead of
				' appending.
				If BPIin = -1 Then
					If SpecialLCM Then
						NodeIn.BPI = newStore.ProgLogicLevels(0).NextBPIin
						.InputBPIbucket.Item(NodeIn.InputPosition) = NodeIn
						_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket special LCM Mod " & NodeIn.BPI.ToString & " @ " & NodeIn.InputPosition)
					Else
						NodeIn.BPI = newStore.ProgLogicLevels(0).NextBPIin
						.InputBPIbucket.Add(NodeIn)
						_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add " & NodeIn.BPI.ToString)
					End If
				ElseIf Not BPIin = -99 Then
					NodeIn.BPI = BPIin
					If SpecialLCM Then
						.InputBPIbucket.Item(NodeIn.InputPosition) = NodeIn
						_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket special LCM Mod " & NodeIn.BPI.ToString & " @ " & NodeIn.InputPosition)
					Else
						.InputBPIbucket.Add(NodeIn)
						_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Input Bucket Add " & NodeIn.BPI.ToString)
					End If
				End If

				' The output follows the same rule, drawing from NextBPIout.
				If BPIout = -1 Then
					NodeOut.BPI = newStore.ProgLogicLevels(0).NextBPIout
					.OutputBPIbucket.Add(NodeOut)
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Output Bucket Add " & NodeOut.BPI.ToString)
				ElseIf Not BPIout = -99 Then
					NodeOut.BPI = BPIout
					.OutputBPIbucket.Add(NodeOut)
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "-> Output Bucket Add " & NodeOut.BPI.ToString)
				End If

			End With

			pls.Add(newStore)

			Return newStore
		End Function 'GetSetBox

#End Region

		''' <summary>
		''' Linear scan by box number. With no match it returns a new empty box that is not added to
		''' the store, so any later indexing into its sub-levels throws.
		''' </summary>
		Private Function GetBox(ByVal index As Integer) _
		As ProgrammableLogicBoxStore.ProgLogBoxItem


			Dim retStore As New ProgrammableLogicBoxStore.ProgLogBoxItem

			For Each level As ProgrammableLogicBoxStore.ProgLogBoxItem In pls
				If level.BoxNumber = index Then
					' Found It!
					retStore = level
					Return retStore
				End If
			Next

			Return New ProgrammableLogicBoxStore.ProgLogBoxItem
		End Function

#End Region

#Region "Serialization Support - Public code"
		''' <summary>
		''' Number of boxes in the store, for looping with GetBoxNumber.
		''' </summary>
		Public Function GetNumberOfBoxes() As Integer
			Return pls.Count
		End Function

		''' <summary>
		''' Returns the name of the first box with this number, or the literal "Empty" when there is
		''' none.
		''' </summary>
		Public Function GetNameOfBox(ByVal boxNumber As Integer) As String

			For Each level As ProgrammableLogicBoxStore.ProgLogBoxItem In pls
				If level.BoxNumber = boxNumber Then
					' Found It!
					Return level.BoxName
				End If
			Next

			Return "Empty"
		End Function

		''' <summary>
		''' Takes a list position from 0 to GetNumberOfBoxes - 1 and returns that box's number,
		''' which is the key all other getters expect. Out-of-range positions throw.
		''' </summary>
		Public Function GetBoxNumber(ByVal index As Integer) As Integer
			Return pls.Item(index).BoxNumber
		End Function

		''' <summary>
		''' Returns the level count of the matching box; with no match the function ends without a
		''' Return and so yields Integer's default of 0.
		''' </summary>
		Public Function GetNumberOfLevels(ByVal boxNumber As Integer) As Integer

			For Each level As ProgrammableLogicBoxStore.ProgLogBoxItem In pls
				If level.BoxNumber = boxNumber Then
					' Found It!
					Return level.ProgLogicLevels.Count
				End If
			Next

		End Function 'GetNumberOfLevels

		''' <summary>
		''' Finds a level by LevelNumber. When it is absent, an empty level is created and appended
		''' to the box, so read-side calls can add levels to stored boxes and change later level
		''' counts.
		''' </summary>
		Private Function GetLevel(ByRef box As ProgrammableLogicBoxStore.ProgLogBoxItem,
		 ByVal index As Integer) As ProgrammableLogicLevelStore.ProgLogLevel

			For Each level As ProgrammableLogicLevelStore.ProgLogLevel In box.ProgLogicLevels
				If level.LevelNumber = index Then
					' Found It!
					Return level
				End If
			Next

			Dim newlevel As New ProgrammableLogicLevelStore.ProgLogLevel
			newlevel.LevelNumber = index
			box.ProgLogicLevels.Add(newlevel)
			Return newlevel
		End Function 'GetLevel

		''' <summary>
		''' A missing level is created empty by GetLevel, so this returns 0 instead of failing.
		''' </summary>
		Public Function GetNumberOfSubLevels(ByVal boxNumber As Integer, _
			ByVal levelNumber As Integer) As Integer
			Return Me.GetLevel(Me.GetBox(boxNumber), levelNumber).ProgLogicSubLevels.Count
		End Function 'GetNumberOfSubLevels

		''' <summary>
		''' Builds "CODE:" followed by the bucket text. Level 0 uses the entry format, MaxPLlevel
		''' the exit format, and every other level BucketsToString. subLevelNumber is a list
		''' position and throws when out of range. Example: a gate at level 3 with inputs 4 and 5
		''' and output 9 gives "CODE:4,5:9:".
		''' </summary>
		Public Function GetSubLevelLeftString(ByVal boxNumber As Integer, _
	  ByVal levelNumber As Integer, ByVal subLevelNumber As Integer) As String

			Dim subLevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel _
			= New ProgrammableLogicSubLevelStore.ProgLogSubLevel

			Dim box As ProgrammableLogicBoxStore.ProgLogBoxItem _
			= Me.GetBox(boxNumber)
			Dim level As ProgrammableLogicLevelStore.ProgLogLevel _
			= Me.GetLevel(box, levelNumber)

			Dim s As String = ""

			subLevel = level.ProgLogicSubLevels(subLevelNumber)

			s &= LogicComponentHelpers.LcmEnumToPLCCode(subLevel.LogicComponentMoniker)
			s &= ":"
			If levelNumber = 0 Then
				s &= Me.EntryBucketsToString(subLevel)
			ElseIf levelNumber = Me.MaxPLlevel Then
				s &= Me.ExitBucketsToString(subLevel)
			Else
				s &= Me.BucketsToString(subLevel)
			End If

			Return s
		End Function

		''' <summary>
		''' Formats a node as layer, X, Y, for example layer 4 at (120, 80) gives "4,120,80".
		''' </summary>
		Protected Function MakeBoxNumberUpperLeftString(ByVal the3dPoint As Node3D) As String
			Dim str As String = the3dPoint.LayerNumber.ToString & ","
			str &= the3dPoint.UpperLeft.X.ToString & ","
			str &= the3dPoint.UpperLeft.Y.ToString

			Return str
		End Function

		''' <summary>
		''' Joins the layer,x,y text of each output node, each followed by "|". An exception part
		''' way through keeps the text built so far and appends the fixed "-29,-30,-31|".
		''' </summary>
		Public Function GetSubLevelRightString(ByVal boxNumber As Integer, _
		 ByVal levelNumber As Integer, ByVal subLevelNumber As Integer) As String

			Dim subLevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel _
			= New ProgrammableLogicSubLevelStore.ProgLogSubLevel

			Dim box As ProgrammableLogicBoxStore.ProgLogBoxItem _
			= Me.GetBox(boxNumber)
			Dim level As ProgrammableLogicLevelStore.ProgLogLevel _
			= Me.GetLevel(box, levelNumber)

			Dim s As String = String.Empty

			subLevel = level.ProgLogicSubLevels(subLevelNumber)

			Try
				For Each BoxBPInumber As Node3D In subLevel.OutputBPIbucket
					s &= Me.MakeBoxNumberUpperLeftString(BoxBPInumber) & "|"
				Next
			Catch ex As Exception
				Dim tmpPoint As System.Drawing.Point = New System.Drawing.Point
				s &= "-29,-30,-31|"
			End Try

			Return s
		End Function

		''' <summary>
		''' AddEntryPoint puts every entry buffer at level 0 under BufferNodeNumber, so they gather
		''' in one sub-level, and its input count is the number of entry points. With no level 0
		''' this throws after GetLevel adds an empty level.
		''' </summary>
		Public Function GetNumberOfEntryPoints(ByVal boxNumber As Integer) As Integer
			Return Me.GetLevel(Me.GetBox(boxNumber), 0).ProgLogicSubLevels(0).InputBPIbucket.Count
		End Function

		''' <summary>
		''' Counts the outputs of the first sub-level at the last level; throws if that level has no
		''' sub-levels.
		''' </summary>
		Public Function GetNumberOfExitPoints(ByVal boxNumber As Integer) As Integer
			Return Me.GetLevel(Me.GetBox(boxNumber), Me.MaxPLlevel) _
			 .ProgLogicSubLevels(0).OutputBPIbucket.Count
		End Function

		''' <summary>
		''' Same layout as GetSubLevelRightString, but over the inputs of level 0's first sub-level
		''' and with "-32,-33,-34|" on failure.
		''' </summary>
		Public Function GetEntryPointRightString(ByVal boxNumber As Integer, _
		 ByVal EntryNumber As Integer) As String

			Dim subLevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel _
			= New ProgrammableLogicSubLevelStore.ProgLogSubLevel

			Dim box As ProgrammableLogicBoxStore.ProgLogBoxItem _
			= Me.GetBox(boxNumber)
			Dim level As ProgrammableLogicLevelStore.ProgLogLevel _
			= Me.GetLevel(box, 0)

			Dim s As String = ""

			subLevel = level.ProgLogicSubLevels(0)

			Try
				For Each BoxBPInumber As Node3D In subLevel.InputBPIbucket
					s &= Me.MakeBoxNumberUpperLeftString(BoxBPInumber) & "|"
				Next
			Catch ex As Exception
				Dim tmpPoint As System.Drawing.Point = New System.Drawing.Point
				s &= "-32,-33,-34|"
			End Try

			Return s
		End Function

		''' <summary>
		''' Same layout again, over the outputs of the last level's first sub-level, with
		''' "-35,-36,-37|" on failure.
		''' </summary>
		Public Function GetExitPointRightString(ByVal boxNumber As Integer, _
		ByVal EntryNumber As Integer) As String

			Dim subLevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel _
			= New ProgrammableLogicSubLevelStore.ProgLogSubLevel

			Dim box As ProgrammableLogicBoxStore.ProgLogBoxItem _
			= Me.GetBox(boxNumber)
			Dim level As ProgrammableLogicLevelStore.ProgLogLevel _
			= Me.GetLevel(box, MaxPLlevel)

			Dim s As String = ""

			subLevel = level.ProgLogicSubLevels(0)

			Try
				For Each BoxBPInumber As Node3D In subLevel.OutputBPIbucket
					s &= Me.MakeBoxNumberUpperLeftString(BoxBPInumber) & "|"
				Next
			Catch ex As Exception
				Dim tmpPoint As System.Drawing.Point = New System.Drawing.Point
				s &= "-35,-36,-37|"
			End Try

			Return s
		End Function

#End Region

#Region " Private Based Methods - Public string return methods "

		''' <summary>
		''' Produces "inputs:outputs:" with comma-separated BPIs; the trailing comma of each list is
		''' trimmed before its colon. Counters and timers add their number after the last colon, for
		''' example "4,5:9:2"; empty buckets give "::".
		''' </summary>
		Private Function BucketsToString(ByVal sublevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel) As String
			Dim b As String = ""

			For Each aNode As Node3D In sublevel.InputBPIbucket
				b &= aNode.BPI & ","
			Next
			b = b.TrimEnd(","c)
			b &= ":"

			For Each aNode As Node3D In sublevel.OutputBPIbucket
				b &= aNode.BPI & ","
			Next
			b = b.TrimEnd(","c)
			b &= ":"

			If Me.IsCounterOrTimer(sublevel.LogicComponentMoniker) Then
				b &= sublevel.CounterTimerNumber
			End If

			b = b.TrimEnd(","c)

			Return b
		End Function

		''' <summary>
		''' Like BucketsToString but never appends a counter number. A bucket element that is not a
		''' Node3D adds "-29" after the entries already written and shows a blocking message box.
		''' </summary>
		Private Function EntryBucketsToString(ByVal sublevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel) As String
			Dim b As String = ""

			Try
				For Each aNode As Node3D In sublevel.InputBPIbucket
					b &= aNode.BPI & ","
				Next
			Catch ex As Exception
				b &= "-29,"
				MsgBox("Non-Entry/Exit Point in Input BPI bucket. OH NO! EntryBucketsToString")
			End Try
			b = b.TrimEnd(","c)
			b &= ":"

			Try
				For Each aNode As Node3D In sublevel.OutputBPIbucket
					b &= aNode.BPI & ","
				Next
			Catch ex As Exception
				b &= "-29,"
				MsgBox("Non-Entry/Exit Point in Output BPI bucket. OH NO! EntryBucketsToString")
			End Try
			b = b.TrimEnd(","c)
			b &= ":"
			' if it doesn't matter what it is one way or the other.
			b = b.TrimEnd(","c)

			Return b
		End Function


		''' <summary>
		''' Same layout as the entry format. Only the output loop is guarded, so a bad input element
		''' throws out of this method.
		''' </summary>
		Private Function ExitBucketsToString(ByVal sublevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel) As String
			Dim b As String = ""

			For Each aNode As Node3D In sublevel.InputBPIbucket
				b &= aNode.BPI & ","
			Next
			b = b.TrimEnd(","c)
			b &= ":"


			Dim mybucket As Integer = 0
			Try
				For Each aNode As Node3D In sublevel.OutputBPIbucket
					b &= aNode.BPI & ","
					mybucket += 1
				Next
			Catch ex As Exception
				mybucket += 1
				' In Exit point code, we don't care about bad sub Level exit bucket. peace.
				MsgBox("Non-Entry/Exit Point in Output BPI bucket. OH NO! ExitBucketsToString")
			End Try
			b = b.TrimEnd(","c)
			b &= ":"
			' if it doesn't matter what it is one way or the other.
			b = b.TrimEnd(","c)

			Return b
		End Function
#End Region

		''' <summary>
		''' Decides whether BucketsToString appends CounterTimerNumber. This is a different set from
		''' SpecialLCM: timers are included here but are not special for inputs, and latches are
		''' special but not included here.
		''' </summary>
		Protected Function IsCounterOrTimer(ByVal lcm As LogicComponentMnemonics) As Boolean
			Return (lcm = LogicComponentMnemonics.Counter _
					Or lcm = LogicComponentMnemonics.DropOutTimer _
					Or lcm = LogicComponentMnemonics.PickupTimer)
		End Function


#Region " Find or make Sub Level Box/Level (NEW way of doing things) "

#Region " Get Sub Level "
		''' <summary>
		''' Finds a sub-level by node number alone, or appends a new one from CreateNewSubLevel.
		''' Unlike SetSubLevel it looks at no link numbers and touches no buckets.
		''' </summary>
		Private Function GetSubLevel(ByRef level As ProgrammableLogicLevelStore.ProgLogLevel, _
			ByVal nodeNum As Integer, ByVal lcm As LogicComponentMnemonics, _
			ByVal ctn As Integer) As ProgrammableLogicSubLevelStore.ProgLogSubLevel

			Dim retStore As New ProgrammableLogicSubLevelStore.ProgLogSubLevel

			For Each subLev As ProgrammableLogicSubLevelStore.ProgLogSubLevel _
			 In level.ProgLogicSubLevels
				If subLev.NodeNumber = nodeNum Then
					' Found It!
					Return subLev
				End If
			Next

			Dim SUB_newLevel As ProgrammableLogicSubLevelStore.ProgLogSubLevel _
			 = Me.CreateNewSubLevel(nodeNum, lcm, ctn)

			level.ProgLogicSubLevels.Add(SUB_newLevel)


			Return SUB_newLevel
		End Function
#End Region

		''' <summary>
		''' Argument order matters: the first node feeds the input side and the second the output
		''' side. AddNextLeftPoint therefore passes its right-hand node first.
		''' </summary>
		Private Sub FindOrMakeSubLevel(ByRef NodeIn As Node3D, ByRef NodeOut As Node3D)
			Dim madeNewBox As Boolean = False
			' calls down to  a level and fixes the NodeOut
			GetSetStuff(NodeIn, NodeOut, madeNewBox)
		End Sub

#End Region

#Region " Add Stuff "

#Region " Add Entry Point of a Logic Box "
		''' <summary>
		''' Records an entry buffer on level 0 of the box. NodeIn supplies the input BPI, with -1
		''' drawing a new one. NodeOut's BPI sets the output side the same way, and NodeOut may be
		''' replaced, with the replacement reaching the caller through ByRef.
		''' </summary>
		Public Sub AddEntryPoint(ByVal NodeIn As Node3D, ByVal boxName As String, _
			ByVal linkNum As Integer, ByRef NodeOut As Node3D)
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Add Entry Point.")

			BoxNumber = NodeIn.boxnumber
			NodesLayer = NodeIn.LayerNumber
			NodesPosition = NodeIn.UpperLeft

			BoxMoniker = boxName
			LevelNumber = 0
			LinkNumber = linkNum
			NodeNumber = Me.BufferNodeNumber      ' Constant for entry/Exit buffers
			NodesLCM = LogicComponentMnemonics.Buffer
			NodesCounterTimerNumber = 0
			SpecialLCM = False

			' Lowers InputPosition by one, as every Add method does to the node it hands on;
			' SetSubLevel reads it only for counters and latches.
			NodeOut.InputPosition -= 1
			FindOrMakeSubLevel(NodeIn, NodeOut)
		End Sub
#End Region

#Region " Next Point - Add - Public "

		''' <summary>
		''' Records a link arriving at a gate on levelnumTo from levelnumFrom. NodeLeft is forced to
		''' -99, so only the input side is written and rightNode carries the input BPI. For adjacent
		''' levels there is a single descent. Otherwise buffers bridge each level in between, and
		''' rightNode ends up holding the BPI that enters the gate.
		''' </summary>
		Public Sub AddNextLeftPoint(ByVal NodeLeft As Node3D, ByVal boxName As String, _
		  ByVal levelnumFrom As Integer, ByVal levelnumTo As Integer, ByVal linkNum As Integer, _
		  ByVal nodeNum As Integer, ByVal lcm As LogicComponentMnemonics, ByRef rightNode As Node3D)
			' This sets the System.Drawing.Point, world coordinates and the variables that would come 
			' from a point when its saved off
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Add Next Left Point.")
			' Targets above the last level are clamped to it, with an audible beep as the only
			' signal.
			If levelnumTo > MaxPLlevel Then
				levelnumTo = MaxPLlevel
				Beep()
			End If

			With NodeLeft
				.BPI = -99
				BoxNumber = .boxnumber
				NodesLayer = .LayerNumber
				NodesPosition = .UpperLeft
			End With

			LinkNumber = linkNum
			NodeNumber = nodeNum
			rightNode.InputPosition -= 1
			NodesCounterTimerNumber = NodeLeft.CounterTimerNumber

			' Saved so the final gate call sees the caller's slot position again.
			Dim saveInputPosition As Integer = rightNode.InputPosition

			' Example for levels 1 to 4: a buffer is made at level 2, AddRightPoint draws its
			' output into rightNode, the loop makes a buffer at level 3 fed from that BPI, and the
			' gate at level 4 takes the last buffer's output as input.
			If levelnumTo = levelnumFrom + 1 Then
				LevelNumber = levelnumTo
				NodesLCM = lcm
				' Counters and priority latches fill fixed input slots instead of appending.
				SpecialLCM = lcm = LogicComponentMnemonics.Counter _
							 Or lcm = LogicComponentMnemonics.ResetPriorityLatch _
							 Or lcm = LogicComponentMnemonics.SetPriorityLatch
				FindOrMakeSubLevel(rightNode, NodeLeft)
			Else
				LevelNumber = levelnumFrom + 1
				NodeNumber = Me.BufferNodeNumber      ' Constant for entry/Exit buffers
				NodesLCM = LogicComponentMnemonics.Buffer
				SpecialLCM = False
				FindOrMakeSubLevel(rightNode, NodeLeft)

				' On the existing buffer with this link not yet listed, SetSubLevel resets
				' rightNode's BPI to -1, so a fresh output BPI is drawn and written into
				' rightNode.
				AddRightPoint(NodeLeft, boxName, levelnumFrom + 1, linkNum, _
				 Me.BufferNodeNumber, LogicComponentMnemonics.Buffer, rightNode)
				Dim rvalBPI As Integer = rightNode.BPI

				' The loop counter is the shared LevelNumber field itself; AddRightPoint sets it
				' to the same value, so the loop is not disturbed.
				For LevelNumber = levelnumFrom + 2 To levelnumTo - 1
					FindOrMakeSubLevel(rightNode, NodeLeft)
					Dim newNode As Node3D = New Node3D
					newNode.BPI = -1
					AddRightPoint(NodeLeft, boxName, LevelNumber, linkNum, _
					 Me.BufferNodeNumber, LogicComponentMnemonics.Buffer, newNode)
					rvalBPI = newNode.BPI


					rightNode.BPI = rvalBPI
				Next
				LevelNumber = levelnumTo
				NodeNumber = nodeNum
				rightNode.InputPosition = saveInputPosition
				NodesLCM = lcm
				SpecialLCM = lcm = LogicComponentMnemonics.Counter _
							 Or lcm = LogicComponentMnemonics.ResetPriorityLatch _
							 Or lcm = LogicComponentMnemonics.SetPriorityLatch
				FindOrMakeSubLevel(rightNode, NodeLeft)

			End If
		End Sub
#End Region

#Region " Right Point - Add - Public "
		''' <summary>
		''' Records the output side of a link leaving a sub-level on levelnum. The input side gets a
		''' throwaway node at -99, so nothing is written there. nodeLeft receives the output BPI:
		''' drawn when it is -1 or reset to -1 by SetSubLevel, or replaced by an existing output. It
		''' returns to the caller through ByRef.
		''' </summary>
		Public Sub AddRightPoint(ByVal NodeRight As Node3D, ByVal boxName As String, ByVal levelnum As Integer, ByVal linkNum As Integer, _
		 ByVal nodenum As Integer, ByVal lcm As LogicComponentMnemonics, _
		 ByRef nodeLeft As Node3D)
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Add Right Point.")

			' This sets the System.Drawing.Point, world coordinates and the variables that would come 
			' from a point when its saved off

			With NodeRight
				BoxNumber = .boxnumber
				NodesLayer = .LayerNumber
				NodesPosition = .UpperLeft
			End With

			BoxMoniker = boxName
			LevelNumber = levelnum
			LinkNumber = linkNum
			NodeNumber = nodenum
			NodesLCM = lcm
			' The counter/timer number comes from NodeRight, not from nodeLeft.
			NodesCounterTimerNumber = NodeRight.CounterTimerNumber
			SpecialLCM = lcm = LogicComponentMnemonics.Counter _
						 Or lcm = LogicComponentMnemonics.ResetPriorityLatch _
						 Or lcm = LogicComponentMnemonics.SetPriorityLatch

			nodeLeft.InputPosition -= 1
			Dim tnode As New Node3D
			tnode.BPI = -99
			FindOrMakeSubLevel(tnode, nodeLeft)
		End Sub
#End Region


#Region " Add Exit Point of a Logic Box "
		''' <summary>
		''' Records a link into an exit buffer on levelnumTo. For adjacent levels NodeIn feeds the
		''' input and NodeOut the output. Otherwise TNode3DLeft carries the BPI through one buffer
		''' per intermediate level. Each buffer takes it as input and AddRightPoint replaces it with
		''' a fresh output. Example for levels 2 to 5: buffers at 3 and 4, then the exit at 5 fed
		''' from level 4's output.
		''' </summary>
		Public Sub AddExitPoint(ByVal NodeOut As Node3D, ByVal boxName As String, _
		ByVal levelnumFrom As Integer, ByVal levelnumTo As Integer, ByVal linkNum As Integer, ByRef NodeIn As Node3D)
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, ">Add Exit Point.")
			Dim TNode3DLeft As Node3D
			Dim TNode3DRight As Node3D
			With NodeOut
				BoxNumber = NodeOut.boxnumber
				NodesLayer = NodeOut.LayerNumber
				NodesPosition = NodeOut.UpperLeft
			End With

			BoxMoniker = boxName
			LinkNumber = linkNum
			NodeNumber = BufferNodeNumber      ' Constant for entry/Exit buffers
			NodesLCM = LogicComponentMnemonics.Buffer
			NodesCounterTimerNumber = 0
			SpecialLCM = False

			' Lowers the caller's InputPosition by one, as the other Add methods do.
			NodeIn.InputPosition -= 1
			If levelnumTo = levelnumFrom + 1 Then
				LevelNumber = levelnumTo
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, ">>Find or Make Sub Level.")

				FindOrMakeSubLevel(NodeIn, NodeOut)
			Else

				TNode3DLeft = New Node3D()
				TNode3DLeft.BPI = NodeIn.BPI
				LevelNumber = levelnumFrom + 1

				TNode3DRight = New Node3D()
				TNode3DRight.BPI = -99
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, ">>Find or Make Sub Level.")

				' Output side skipped (-99), so this call only records TNode3DLeft's BPI as the
				' buffer's input.
				FindOrMakeSubLevel(TNode3DLeft, TNode3DRight)

				Dim tnode As New Node3D
				tnode.BPI = -1
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, ">>>Add Right Point.")

				AddRightPoint(tnode, boxName, levelnumFrom + 1, linkNum, BufferNodeNumber, LogicComponentMnemonics.Buffer, TNode3DLeft)

				For LevelNumber = levelnumFrom + 2 To levelnumTo - 1
					TNode3DRight = New Node3D()
					TNode3DRight.BPI = -99
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, ">>>>Find or Make Sub Level.")

					FindOrMakeSubLevel(TNode3DLeft, TNode3DRight)
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, ">>>>>Add Right Point.")

					AddRightPoint(TNode3DRight, boxName, LevelNumber, linkNum, BufferNodeNumber, LogicComponentMnemonics.Buffer, TNode3DLeft)
				Next
				LevelNumber = levelnumTo
				TNode3DRight = New Node3D()
				' A new node carries the last buffer's output BPI into the exit level, with
				' NodeOut as the exit's output side.
				TNode3DRight.BPI = TNode3DLeft.BPI
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, ">>>>>>Find or Make Sub Level.")

				FindOrMakeSubLevel(TNode3DRight, NodeOut)
			End If
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, ">>>>>>>>END of Add Exit Point.")

		End Sub

#End Region

#End Region

#Region " PrintOut checking "

		''' <summary>
		''' Writes one box: "Box:number,name;", then "Level:n;" for each level in list order. Each
		''' sub-level gets a line "node-CODE:in,:out,:;" with trailing commas left in, followed by a
		''' coordinate line. That line shows input nodes at level 0, output nodes at MaxPLlevel and
		''' the sub-level's own upper-left elsewhere. Bucket errors go to Console.Error or a message
		''' box and writing continues.
		''' </summary>
		Private Sub PageThroughBox(ByVal index As Integer, ByVal strm As StreamWriter)
			Dim errStream As TextWriter = Console.Error
			Dim currentBoxLevel As New ProgrammableLogicBoxStore.ProgLogBoxItem
			currentBoxLevel = pls(index)
			strm.WriteLine("Box:" & currentBoxLevel.BoxNumber & "," & currentBoxLevel.BoxName & ";")

			Dim currentLevel As New ProgrammableLogicLevelStore.ProgLogLevel
			For Each currentLevel In currentBoxLevel.ProgLogicLevels
				strm.WriteLine("Level:" & currentLevel.LevelNumber & ";")
				Dim currentSubLevel As New ProgrammableLogicSubLevelStore.ProgLogSubLevel
				For Each currentSubLevel In currentLevel.ProgLogicSubLevels
					strm.Write(currentSubLevel.NodeNumber & "-")
					strm.Write(LogicComponentHelpers.LcmEnumToPLCCode(currentSubLevel.LogicComponentMoniker) + ":")
					Try
						Dim alpha As Node3D
						For Each alpha In currentSubLevel.InputBPIbucket
							strm.Write(alpha.BPI & ",")
						Next
					Catch ex As System.Exception
						errStream.WriteLine("Was expecting an object in level 0 Input BPI bucket.")
						errStream.WriteLine("Error message was --> " & ex.Message)
					End Try

					strm.Write(":")
					Dim mybucket As Integer = 0
					Try
						Dim alpha As Node3D
						For Each alpha In currentSubLevel.OutputBPIbucket
							strm.Write(alpha.BPI & ",")
							mybucket += 1
						Next
					Catch ex As System.Exception
						mybucket += 1
						MsgBox("Non-Entry/Exit Point in Output BPI bucket. OH NO! PageThroughBox")
					End Try

					strm.Write(":")
					strm.WriteLine(";")


					strm.Write("layer # and name>>> " & currentBoxLevel.BoxNumber & "," & currentBoxLevel.BoxName)
					strm.Write(" coordinates >>> ")
					If currentLevel.LevelNumber = 0 Then
						Try
							Dim alpha As Node3D
							For Each alpha In currentSubLevel.InputBPIbucket
								strm.Write(alpha.BPI.ToString & " - " & alpha.UpperLeft.X.ToString & "," & alpha.UpperLeft.Y.ToString & ": ")
							Next
						Catch ex As System.Exception  ' why am I doing this?
							errStream.WriteLine("Was expecting an object in level 0 Input BPI bucket.")
							errStream.WriteLine("Error message was --> " & ex.Message)
						End Try
					ElseIf currentLevel.LevelNumber = MaxPLlevel Then
						Try
							Dim alpha As Node3D
							For Each alpha In currentSubLevel.OutputBPIbucket
								strm.Write(alpha.BPI.ToString & " - " & alpha.UpperLeft.X.ToString & "," & alpha.UpperLeft.Y.ToString & ": ")
							Next
						Catch ex As System.Exception  ' why am I doing this?
							errStream.WriteLine("Was expecting an object in level 0 Input BPI bucket.")
							errStream.WriteLine("Error message was --> " & ex.Message)
						End Try
					Else
						strm.Write(currentSubLevel.UpperLeft.X.ToString & "," & currentSubLevel.UpperLeft.Y.ToString)
					End If

					strm.WriteLine(";")

				Next


			Next
		End Sub

		''' <summary>
		''' ANDs one happiness result per box into the overall result, and an empty store gives
		''' True. The index only labels the log line; each call runs the store-wide check.
		''' </summary>
		Private Function BoxChecks(ByRef boxLevels As ArrayList) As Boolean
			Dim retBoxState As Boolean = True
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "======= Box checking started.")
			Dim loopVariable As Integer

			For loopVariable = 0 To pls.Count - 1
				Dim boxState As Boolean

				Dim tmpStr As String = String.Empty
				boxState = PLCcodeHappinessCheck(loopVariable, tmpStr)
				retBoxState = retBoxState And boxState
				If boxState Then
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "PLC code passed quality checks.")
				Else
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "PLC code failed quality checks on level # " & loopVariable.ToString)
					_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "### failure was " & tmpStr)
				End If

			Next
			_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "======= Box checking finished.")

			Return retBoxState
		End Function


		''' <summary>
		''' Delegates to the store's own check and copies its reason both into the ByRef argument
		''' and into WhyCodeIsBad.
		''' </summary>
		Private Function PLCcodeHappinessCheck(ByRef level As Integer, ByRef ReasonForUnHappiness As String) As Boolean
			Dim retHappiness As Boolean
			Dim tempStr As String = String.Empty

			retHappiness = pls.CheckHappiness(tempStr)
			ReasonForUnHappiness = tempStr
			Me.WhyCodeIsBad = tempStr

			Return retHappiness
		End Function

		''' <summary>
		''' Runs the checks first, clearing CodeIsGood when they fail, then writes every box in list
		''' order and a fixed closing line. The writer is neither flushed nor closed here, so the
		''' caller keeps ownership of it.
		''' </summary>
		Public Sub PrintOut(ByVal writer As StreamWriter)
			Dim boxLevels As New ArrayList


			If Me.BoxChecks(boxLevels) Then
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Logic Box checked out fine.")
			Else
				Me.CodeIsGood = False
				_myFileHandler.writeStuff(ICompilerFileHandler.Files.PLCText, "Logic Box did NOT check out fine.")
			End If

			Dim myLoopvar As Integer
			For myLoopvar = 0 To pls.Count - 1
				Me.PageThroughBox(myLoopvar, writer)
			Next
			writer.WriteLine("Tell me stuff.")
		End Sub


#End Region

	End Class
End Namespace
