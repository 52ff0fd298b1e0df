''' <summary>
''' Carries a tree node and a Cancel flag that starts as False, so a handler can see the node
''' concerned and set Cancel for the raiser to read.
''' </summary>
Public Class HMISaveDataEventArgs
    Inherits EventArgs

    Private _cancel As Boolean = False
    Private _node As System.Windows.Forms.TreeNode

    Public Property Cancel() As Boolean
        Get
            Return _cancel
        End Get
        Set(ByVal Value As Boolean)
            _cancel = Value
        End Set
    End Property

    Public Property Node() As System.Windows.Forms.TreeNode
        Get
            Return _node
        End Get
        Set(ByVal value As System.Windows.Forms.TreeNode)
            _node = value
        End Set
    End Property
End Class
