' Reports compiler messages. Show always logs the text to standard error through NoShow. Unless
' QuietMode is set, it then shows the text in a message box whose style comes from one-shot flags
' that are cleared after each call.
Imports System.Windows.Forms

Namespace LogicCompiler

    Public Class ComplierMessages
        Public QuietMode As Boolean = False
        ''' <summary>
        ''' Set this before calling Show to get the exclamation icon and the '!!!' log prefix. Show
        ''' clears it afterwards; NoShow on its own leaves it set.
        ''' </summary>
        Public CriticalOneShot As Boolean = False
        Public ButtonOk As Boolean = True
        Public ButtonYesNo As Boolean = False
        Private _errorWriter As IO.TextWriter = System.Console.Error

        Private Sub ResetProps()
            CriticalOneShot = False
            ButtonOk = True
            ButtonYesNo = False
        End Sub

        Public Function Show(ByVal Message As String, Optional ByVal Caption As String = "BESTLogicPlus Compiler") As DialogResult
            NoShow(Message, Caption)
            ' In quiet mode no box appears, and Show returns DialogResult.None, the default of its
            ' return value.
            If Not QuietMode Then
                If Me.CriticalOneShot = True Then
                    If Me.ButtonYesNo Then
                        Show = MessageBox.Show(Message, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    Else
                        Show = MessageBox.Show(Message, Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    Show = MessageBox.Show(Message, Caption)
                End If
            End If
            Me.ResetProps()
        End Function

        Public Sub NoShow(ByVal Message As String, Optional ByVal Caption As String = "BESTLogicPlus Compiler")
            If Me.CriticalOneShot = True Then
                Me._errorWriter.WriteLine("!!! error " + Message + " from " + Caption)
            Else
                Me._errorWriter.WriteLine("... error " + Message + " from " + Caption)
            End If
        End Sub

    End Class 'end class


End Namespace
'end name space
