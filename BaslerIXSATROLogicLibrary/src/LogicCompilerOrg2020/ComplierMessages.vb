' Reports compiler errors. Each Show call first writes the message to standard error through
' NoShow, then opens a Windows Forms dialog unless QuietMode is set. CriticalOneShot, ButtonOk and
' ButtonYesNo are settings for a single call: callers set them just before Show, and Show puts
' them back to their defaults afterwards.
Option Explicit On
Option Strict On
Option Compare Binary


Imports System.IO
Imports System.Windows.Forms

Namespace LogicCompilerOrg2020
    Public Class ComplierMessages
        Public QuietMode As Boolean = False
        ' used to create a one-shot critical message dialog (ie "Compiler Failed!")
        Public CriticalOneShot As Boolean = False
        ''' <summary>
        ''' Show uses the OK button whenever ButtonYesNo is False.
        ''' </summary>
        Public ButtonOk As Boolean = True
        Public ButtonYesNo As Boolean = False

        Private _errorWriter As TextWriter = Console.Error

        Private Sub ResetProps()
            Me.CriticalOneShot = False
            Me.ButtonOk = True
            Me.ButtonYesNo = False
        End Sub

        ''' <summary>
        ''' Without a dialog, the return value stays at the default DialogResult.None. ResetProps
        ''' runs even in quiet mode, so a flag set before a quiet call does not carry over to the
        ''' next call.
        ''' </summary>
        Public Function Show(ByVal Message As String, Optional ByVal Caption As String = "BESTLogicPlus Compiler") As System.Windows.Forms.DialogResult
            NoShow(Message, Caption)
            If Not Me.QuietMode Then
                If Me.CriticalOneShot Then 'icnExclamation
                    If Me.ButtonYesNo Then
                        Show = MessageBox.Show(Message, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    Else
                        Show = MessageBox.Show(Message, Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    ' if not a critical one shot, use default button = 'ok'
                    Show = MessageBox.Show(Message, Caption)
                End If
            End If

            Me.ResetProps()

        End Function

        ''' <summary>
        ''' Writes to standard error whether or not QuietMode is set. For example, a critical
        ''' message "Opening of files failure." with caption "Compiler Phase 0 error." is written as
        ''' "!!! error Opening of files failure. from Compiler Phase 0 error.".
        ''' </summary>
        Public Sub NoShow(ByVal Message As String, Optional ByVal Caption As String = "BESTLogiclus Compiler")
            If Me.CriticalOneShot Then
                _errorWriter.WriteLine("!!! error " & Message & " from " & Caption)
            Else
                _errorWriter.WriteLine("... error " & Message & " from " & Caption)
            End If
        End Sub

    End Class
End Namespace
