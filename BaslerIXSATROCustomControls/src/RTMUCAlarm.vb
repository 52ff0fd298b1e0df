' Fills the uiLayout panel with one label per alarm name, copying each label's look from
' uiLabelTemplate. AddAlarms first calls ClearAlarms, then builds labels in list order through
' CreateAlarm and adds them while layout is suspended. Each public method re-invokes itself on the
' UI thread when called from another thread. AddAlarms and ClearAlarms swallow any exception, so a
' failure can leave the panel partly filled.
Imports System.Windows.Forms

Public Class RTMUCAlarm

#Region "Delegates"

#Region "CreateAlarm"
    Public Delegate Function CreateAlarmDelegate(ByVal name As String, ByVal idx As Integer) As Label
#End Region

#Region "AddAlarms"
    Public Delegate Sub AddAlarmsDelegate(ByVal names As List(Of String))
#End Region

#End Region

#Region "Add Alarms To The Collection"
    Public Sub AddAlarms(ByVal names As List(Of String))
        Try
            If InvokeRequired Then
                ' Runs the same call again on the UI thread; the Return stops the rest from also
                ' running on the calling thread.
                Invoke(New AddAlarmsDelegate(AddressOf AddAlarms), names)
                Return
            End If

            ClearAlarms()

            ' The index makes control names unique within one call: three names give alarm_0,
            ' alarm_1 and alarm_2.
            Dim idx As Integer = 0
            uiLayout.SuspendLayout()

            For Each nameI As String In names
                Dim newLabel As Label = CreateAlarm(nameI, idx)
                uiLayout.Controls.Add(newLabel)
                idx += 1
            Next
            uiLayout.ResumeLayout()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub ClearAlarms()
        Try
            If InvokeRequired Then
                Invoke(New MethodInvoker(AddressOf ClearAlarms))
                Return
            End If

            uiLayout.SuspendLayout()
            ' The loop stops at index 1, so the first control in uiLayout is never removed. Going
            ' downward keeps the lower indices valid while removing: with 4 controls it removes 3,
            ' 2, then 1.
            For idx As Integer = uiLayout.Controls.Count - 1 To 1 Step -1
                Dim removed As Control = uiLayout.Controls(idx)
                uiLayout.Controls.RemoveAt(idx)
                removed.Dispose()
            Next
            uiLayout.ResumeLayout()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Pad the name with spaces so it appears to be indented"
    Public Function PadName(ByVal nm As String) As String
        ' Six leading spaces give the indented look.
        Return String.Format("      {0}", nm)
    End Function
#End Region

#Region "Create an alarm"
    Public Function CreateAlarm(ByVal name As String, ByVal idx As Integer) As Label
        If Me.InvokeRequired Then
            ' Invoke returns Object, so the result is cast back to Label, which was created on the
            ' UI thread.
            Return CType(Me.Invoke(New CreateAlarmDelegate(AddressOf CreateAlarm), name, idx), Label)
        End If

        ' Create a new label
        Dim newLabel As New Label()

        Dim ref As Label = Me.uiLabelTemplate

        newLabel.Name = "alarm_" & idx.ToString
        newLabel.Text = PadName(name)
        newLabel.Image = ref.Image
        newLabel.BackColor = ref.BackColor
        newLabel.ForeColor = ref.ForeColor
        newLabel.Font = ref.Font

        newLabel.TextAlign = ref.TextAlign
        newLabel.ImageAlign = ref.ImageAlign
        newLabel.Text = PadName(name)

        newLabel.AutoSize = ref.AutoSize
        newLabel.Visible = True

        ref = Nothing

        Return newLabel
    End Function
#End Region

End Class
