Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.TracerX
Imports Basler.Utilities
Imports Northwoods.Go
Imports System.Windows.Forms

Namespace LogicCompiler2
    ''' <summary>
    ''' The <see cref="Compiler"/> object compiles the diagram data and puts it
    ''' into a usable format for the Logic UI.
    ''' </summary>
    Friend Class Compiler
        Implements ICompilerData

        Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.LogicComplier2.Compiler")

        Private _deviceName As String
        Private _logicPLCCodeVersion As String
        Private _logicConstraints As LogicConstraints
        Private _pathFinder As PathFinder
        Private _pathDiagram As PathDiagram
        Private _plcDiagram As PLCDiagram
        Private _plcGenerator As PLCCodeGenerator
        Private _plcCode As String = String.Empty

#Region "ICompilerData"
        ''' <summary>
        ''' Gets the data the path finder object holds with some
        ''' formatting to make it easier to read.
        ''' </summary>
        ''' <value>Data the path finder object holds in a formatted string.</value>
        Public ReadOnly Property PathFinderData As String Implements ICompilerData.PathFinderData
            Get
                Return _pathFinder.ToString
            End Get
        End Property

        ''' <summary>
        ''' Gets the path diagram object the compiler creates.
        ''' </summary>
        ''' <value>The path diagram data the verifies logic.</value>
        Public ReadOnly Property PathDiagram As PathDiagram Implements ICompilerData.PathDiagram
            Get
                Return _pathDiagram
            End Get
        End Property

        ''' <summary>
        ''' Gets the PLC code generated from this compiler.
        ''' </summary>
        ''' <value>PLC code created.</value>
        Public ReadOnly Property PLCCode As String Implements ICompilerData.PLCCode
            Get
                Return _plcCode
            End Get
        End Property

        ''' <summary>
        ''' Gets the internal logic to PLC representation object.
        ''' </summary>
        ''' <value>PLC representation of logic.</value>
        Public ReadOnly Property PLCDiagram As PLCDiagram Implements ICompilerData.PLCDiagram
            Get
                Return _plcDiagram
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Creates a new instance of the <see cref="Compiler" /> class.
        ''' </summary>
        ''' <param name="deviceName">Name of the intelligent electronic device (IED).</param>
        ''' <param name="logicPLCCodeVersion">Version of PLC processor code for IED.</param>
        ''' <param name="logicConstraints"><see cref="LogicConstraints" /> for this compiler.</param>
        Public Sub New(ByVal deviceName As String,
                       ByVal logicPLCCodeVersion As String,
                       ByVal logicConstraints As LogicConstraints)
            _deviceName = deviceName
            _logicPLCCodeVersion = logicPLCCodeVersion
            _logicConstraints = logicConstraints
            _pathFinder = New PathFinder
            _pathDiagram = New PathDiagram
            _plcDiagram = New PLCDiagram
            _plcGenerator = New PLCCodeGenerator(deviceName,
                                                 logicPLCCodeVersion)
        End Sub

#Region "Compile"
        ''' <summary>
        ''' Starts the process of compiling the diagram into PLC code.
        ''' </summary>
        ''' <param name="graphDoc">Graph document object containing the logic graph.</param>
        ''' <param name="showMessages">Whether errors are shown to the user.</param>
        ''' <returns>Whether the method was successful in doing compile.</returns>
        Public Function Compile(ByVal graphDoc As BaslerGoDocument,
                                Optional ByVal showMessages As Boolean = False) As Boolean

            Dim compileSuccess As Boolean = True

            Try
                Using log.DebugCall
                    ' A full compile passes False here and as the last Generate argument.
                    ' DoPartialCompile passes True for both.
                    _pathFinder.GetPaths(graphDoc,
                                         False)
                    _pathDiagram.Generate(_pathFinder,
                                          True,
                                          _logicConstraints.FeedbackStartingBPI,
                                          False)


                    Dim sb As New System.Text.StringBuilder
                    ' One StringBuilder gathers the errors from both verification passes, so the
                    ' user sees them all in one message.
                    compileSuccess = _pathDiagram.VerifyLogicConstraints(_logicConstraints,
                                                                         sb)
                    ' The PLC diagram is built and checked only when the path diagram passes, and
                    ' code is generated only when both checks pass.
                    If compileSuccess Then
                        _plcDiagram.Generate(Me.PathDiagram)
                        compileSuccess = compileSuccess AndAlso _plcDiagram.VerifyLogicConstraints(_logicConstraints,
                                                                                                   sb)
                    End If

                    If compileSuccess Then
                        _plcGenerator.GeneratePLCCode(Me.PLCDiagram)
                    End If

                    ' Update the class PLC Code data.
                    If compileSuccess Then
                        _plcCode = _plcGenerator.PLCCode
                    Else
                        ' After a failed verification, the generator's blank code replaces
                        ' PLCCode, so code from an earlier successful compile is not kept.
                        _plcGenerator.GenerateBlankPLCCode()
                        _plcCode = _plcGenerator.PLCCode
                        If showMessages Then
                            CustomMessageBoxController.ShowMessage(MLString.ml_string(512, "The following errors were found in the logic diagram.  If you need assistance please contact Basler Electric Technical Support."),
                                                                   sb.ToString,
                                                                   MLString.ml_string(513, "Logic Compiler Error"),
                                                                   MessageBoxButtons.OK,
                                                                   MessageBoxIcon.Error,
                                                                   False,
                                                                   True)
                        End If
                    End If
                End Using
            Catch ex As Exception
                ' Any exception is logged and turned into a False result. The user sees a message
                ' only when showMessages is True.
                log.Error("An error was encountered during the Compile routine.")
                log.Error(ex)
                If showMessages Then
                    MessageBox.Show(MLString.ml_string(514, "An error was encounter while compiling the logic diagram.  Please contact Basler Electric Technical Support for assistance."),
                                    MLString.ml_string(513, "Logic Compiler Error"),
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Error)
                End If

                compileSuccess = False
            End Try

            Return compileSuccess
        End Function

        ''' <summary>
        ''' Starts the process of compiling a portion of the diagram for presentation to the user.
        ''' </summary>
        ''' <param name="graphDoc">Graph document object containing the logic graph.</param>
        ''' <remarks>This compile process does not create PLC code.</remarks>
        Public Sub DoPartialCompile(ByVal graphDoc As BaslerGoDocument)

            Dim compileSuccess As Boolean = True

            Try
                Using log.DebugCall
                    ' These are cleared first so that no PLC code or PLC diagram from an earlier
                    ' full compile remains after a partial compile. A partial compile never
                    ' generates code.
                    _plcCode = String.Empty
                    _plcDiagram.Clear()

                    _pathFinder.GetPaths(graphDoc, _
                                         True)

                    _pathDiagram.Generate(_pathFinder,
                                          True,
                                          _logicConstraints.FeedbackStartingBPI,
                                          True)

                    ' Update the graph to look for invalid internal nodes with
                    ' incorrect inputs.
                    Dim internalLogicNodes As IEnumerable(Of GoObject) = From x As GoObject In graphDoc Where TypeOf x Is IInternalLogicNode

                    ' The border and the BeanCounter change only when ValidInternalLogicNode
                    ' disagrees with whether the path diagram processed the node. A processed node
                    ' flagged invalid is marked valid and removed from the invalid count. An
                    ' unprocessed node flagged valid is marked invalid and added. Nodes already in
                    ' the matching state are left alone.
                    For Each internalNode As IInternalLogicNode In internalLogicNodes
                        If _pathDiagram.InternalNodesProcessed.Contains(internalNode.NodeName) Then
                            If Not (internalNode.ValidInternalLogicNode) Then
                                internalNode.UpdateBorderColor(True)
                                graphDoc.BeanCounter.RemoveInvalidInternalLogicNode(internalNode.LayerName)
                            End If
                        Else
                            If internalNode.ValidInternalLogicNode Then
                                internalNode.UpdateBorderColor(False)
                                graphDoc.BeanCounter.AddInvalidInternalLogicNode(internalNode.LayerName)
                            End If
                        End If
                    Next

                    Dim sb As New System.Text.StringBuilder
                    compileSuccess = _pathDiagram.VerifyLogicConstraints(_logicConstraints,
                                                                         sb)

                    ' Unlike Compile, this method always shows the errors, and it uses a different
                    ' title string.
                    If Not compileSuccess Then
                        CustomMessageBoxController.ShowMessage(MLString.ml_string(512, "The following errors were found in the logic diagram.  If you need assistance please contact Basler Electric Technical Support."),
                                                               sb.ToString,
                                                               MLString.ml_string(197, "Logic Diagram Error"),
                                                               MessageBoxButtons.OK,
                                                               MessageBoxIcon.Error,
                                                               False,
                                                               True)

                    End If
                End Using
            Catch ex As Exception
                log.Error("An error was encountered during the DoPartialCompile routine.")
                log.Error(ex)
                ' The exception message is also shown every time, because this method has no
                ' showMessages option.
                MessageBox.Show(MLString.ml_string(514, "An error was encounter while compiling the logic diagram.  Please contact Basler Electric Technical Support for assistance."),
                                MLString.ml_string(513, "Logic Compiler Error"),
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)

                compileSuccess = False
            End Try

            ' This is set after the Try block, so it reflects both verification failures and
            ' exceptions.
            graphDoc.BeanCounter.PartialCompileError = Not compileSuccess
        End Sub


#End Region
    End Class
End Namespace
