' Defines the custom change subhints that the logic diagram objects pass to Changed and match in
' ChangeValue. They are consecutive integers from 5000 to 5015, held in private constants and
' exposed through shared read-only properties. Objects dispatch on the bare number, so each value
' must stay unique. GraphLink, for example, uses LogicDiagramObjectLocked (5012) and
' LogicDiagramObjectUnLocked (5013) to record and undo lock changes, and the comment text label
' forwards edits with BaslerCommentTextChanged (5014).
Imports Northwoods.Go

Namespace BaslerGoObjects
    Public Class BaslerSubHints

        ''' <summary>
        ''' Values rise by one from 5000. A new subhint should take the next free number, 5016,
        ''' rather than reuse one; otherwise two kinds of change would be handled alike.
        ''' </summary>
        Private Const _FIXEDINPUTTYPECHANGE As Integer = 5000
        Private Const _LOGICCOUNTERNUMBERCHANGED As Integer = 5001
        Private Const _LOGICEDGETYPECHANGE As Integer = 5002
        Private Const _LOGICGATEINPUTADDED As Integer = 5003
        Private Const _LOGICGATEINPUTREMOVED As Integer = 5004
        Private Const _LOGICGATETYPECHANGE As Integer = 5005
        Private Const _LOGICTIMERNUMBERCHANGED As Integer = 5006
        Private Const _OFFPAGENAMECHANGE As Integer = 5007
        Private Const _TRIGGERVIEWCHANGE As Integer = 5008
        Private Const _UPDATEFIXEDINPUTBPI As Integer = 5009
        Private Const _UPDATELOGICSTATUS As Integer = 5010
        Private Const _UPDATEOFFPAGETREEAREA As Integer = 5011
        ''' <summary>
        ''' GraphLink.ChangeValue treats an undo of this hint as unlocking and a redo as locking;
        ''' the next value is its opposite.
        ''' </summary>
        Private Const _LOGICDIAGRAMOBJECTLOCKED As Integer = 5012
        Private Const _LOGICDIAGRAMOBJECTUNLOCKED As Integer = 5013
        Private Const _BASLERCOMMENTTEXTCHANGED As Integer = 5014
        Private Const _LOGICINPUTSTATECHANGED As Integer = 5015

        Public Shared ReadOnly Property FixedInputTypeChange() As Integer
            Get
                Return _FIXEDINPUTTYPECHANGE
            End Get
        End Property

        Public Shared ReadOnly Property LogicCounterNumberChanged() As Integer
            Get
                Return _LOGICCOUNTERNUMBERCHANGED
            End Get
        End Property

        Public Shared ReadOnly Property LogicEdgeTypeChange() As Integer
            Get
                Return _LOGICEDGETYPECHANGE
            End Get
        End Property

        Public Shared ReadOnly Property LogicGateInputAdded() As Integer
            Get
                Return _LOGICGATEINPUTADDED
            End Get
        End Property

        Public Shared ReadOnly Property LogicGateInputRemoved() As Integer
            Get
                Return _LOGICGATEINPUTREMOVED
            End Get
        End Property

        Public Shared ReadOnly Property LogicGateTypeChange() As Integer
            Get
                Return _LOGICGATETYPECHANGE
            End Get
        End Property

        Public Shared ReadOnly Property LogicTimerNumberChanged() As Integer
            Get
                Return _LOGICTIMERNUMBERCHANGED
            End Get
        End Property

        Public Shared ReadOnly Property OffPageNameChange() As Integer
            Get
                Return _OFFPAGENAMECHANGE
            End Get
        End Property

        Public Shared ReadOnly Property TriggerViewChange() As Integer
            Get
                Return _TRIGGERVIEWCHANGE
            End Get
        End Property

        Public Shared ReadOnly Property UpdateFixedInputBPI() As Integer
            Get
                Return _UPDATEFIXEDINPUTBPI
            End Get
        End Property

        Public Shared ReadOnly Property UpdateLogicStatus() As Integer
            Get
                Return _UPDATELOGICSTATUS
            End Get
        End Property

        Public Shared ReadOnly Property UpdateOffPageTreeArea() As Integer
            Get
                Return _UPDATEOFFPAGETREEAREA
            End Get
        End Property

        Public Shared ReadOnly Property LogicDiagramObjectLocked() As Integer
            Get
                Return _LOGICDIAGRAMOBJECTLOCKED
            End Get
        End Property

        Public Shared ReadOnly Property LogicDiagramObjectUnLocked() As Integer
            Get
                Return _LOGICDIAGRAMOBJECTUNLOCKED
            End Get
        End Property

        Public Shared ReadOnly Property BaslerCommentTextChanged() As Integer
            Get
                Return _BASLERCOMMENTTEXTCHANGED
            End Get
        End Property

        ''' <summary>
        ''' Highest value in use. Each getter only returns its constant, so callers always see the
        ''' same number.
        ''' </summary>
        Public Shared ReadOnly Property LogicInputStateChanged() As Integer
            Get
                Return _LOGICINPUTSTATECHANGED
            End Get
        End Property
    End Class
End Namespace
