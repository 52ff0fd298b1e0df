' A dialog builds a set of output file names from a base name the user types, shows only the names
' that the chosen mode uses, and asks before overwriting existing files. After construction, call
' Initialize to store the oscillography record count and target folder; it then fills in the names
' through UpdateFileNames, and every later edit of the base name refreshes them the same way. The
' mode given to the constructor decides the title and visible rows when the form loads, and which
' names are checked for existing files on OK. Each name is appended to the folder path as plain
' text, so the path must end with a separator.
Partial Public Class FaultFileNamesView

    ''' <summary>
    ''' Fixed at construction, the mode is read in two places: Load uses it for layout and
    ''' uiOK_Click uses it to pick which files to check.
    ''' </summary>
    Public Enum FormModeEnum
        Ocsilographic
        LoadProfile
        MotorRecord
    End Enum

    ''' <summary>
    ''' Only the values 0, 1 and 2 change the COMTRADE names; any other count matches no case and
    ''' leaves the earlier texts in place.
    ''' </summary>
    Private _numOscFiles As Integer
    Private _folderPath As String
    Private _formMode As FormModeEnum

    Public Sub New(formMode As FormModeEnum)
        InitializeComponent()
        ' Stored before the form is shown, so the Load handler can read it.
        _formMode = formMode
    End Sub

    Public Sub Initialize(basefileName As String, numOscFiles As Integer, folderPath As String)
        ' The count is stored before the base name is set, so any TextChanged-driven update
        ' already uses the new count.
        _numOscFiles = numOscFiles
        uiBaseFileName.Text = basefileName
        _folderPath = folderPath
        ' Called explicitly because setting the text to its current value raises no change event.
        UpdateFileNames()
    End Sub

    Private Sub uiOK_Click(sender As System.Object, e As System.EventArgs) Handles uiOK.Click
        Dim fileExists As Boolean = False
        ' With base "F" and one record, LoadProfile checks only folder & "FB1.cfg" and folder &
        ' "FB1.dat".
        If _formMode = FormModeEnum.LoadProfile Then
            'Return True if either .cfg or .dat file already exists in the specified directory
            If System.IO.File.Exists(_folderPath & uiCFGFileName1.Text) OrElse System.IO.File.Exists(_folderPath & uiDATFileName1.Text) Then
                fileExists = True
            End If
        ElseIf _formMode = FormModeEnum.MotorRecord Then
            'Return True if either .cfg or .dat file already exists in the specified directory
            If System.IO.File.Exists(_folderPath & uiFaultSummaryFileName.Text) OrElse System.IO.File.Exists(_folderPath & uiCFGFileName1.Text) OrElse System.IO.File.Exists(_folderPath & uiDATFileName1.Text) Then
                fileExists = True
            End If
        Else
            'Return True if any of the Fault Filenames exist in the specified directory
            If System.IO.File.Exists(_folderPath & uiFaultSeqFileName.Text) Or
                System.IO.File.Exists(_folderPath & uiFaultSummaryFileName.Text) OrElse
                System.IO.File.Exists(_folderPath & uiHeaderFileName.Text) OrElse
                 System.IO.File.Exists(_folderPath & uiCFGFileName1.Text) OrElse System.IO.File.Exists(_folderPath & uiDATFileName1.Text) OrElse
                 System.IO.File.Exists(_folderPath & uiCFGFileName2.Text) OrElse System.IO.File.Exists(_folderPath & uiDATFileName2.Text) Then
                ' With one record the second cfg and dat names are empty, so those checks test the
                ' bare folder path.
                fileExists = True
            End If
        End If

        'If the file already exists we ask the user if they want to overwrite it
        If fileExists Then
            Dim result As DialogResult = MessageBox.Show(MLString.ml_string(452, "Some of these files already exist in the specified directory.") & vbCrLf & MLString.ml_string(8214, "Do you want to replace them?"),
                            MLString.ml_string(454, "Save As"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            ' Yes closes the modal form with OK. No leaves DialogResult unset, so the form stays
            ' open for a new base name.
            If result = Windows.Forms.DialogResult.Yes Then
                'If Yes, then we go on and write the file with the overwriting option set to True
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Exit Sub
            End If
        Else
            ' When nothing clashes, OK is set at once, which closes the modal form.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Exit Sub
        End If
        'Otherwise, we exit this routine without setting the dialog OK result
    End Sub

    Private Sub uiCancel_Click(sender As System.Object, e As System.EventArgs) Handles uiCancel.Click
        ' Setting Cancel closes the modal form without any file checks.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub uiBaseFileName_TextChanged(sender As System.Object, e As System.EventArgs) Handles uiBaseFileName.TextChanged
        ' Keeps the derived names in step with every edit of the base name.
        UpdateFileNames()
    End Sub

    Private Sub UpdateFileNames()
        'COMTRADE file names - The OS filenames may need to appended with a number 1,2,3..
        'based on the total number of osc records.
        With uiBaseFileName
            ' With base "Relay" and two records the names are RelayB1.cfg, RelayB1.dat,
            ' RelayB2.cfg, RelayB2.dat and Relay.hdr. With zero records all COMTRADE and header
            ' boxes are cleared.
            Select Case _numOscFiles
                Case 0
                    uiCFGFileName1.Text = ""
                    uiDATFileName1.Text = ""
                    uiCFGFileName2.Text = ""
                    uiDATFileName2.Text = ""
                    uiHeaderFileName.Text = ""

                Case 1
                    uiCFGFileName1.Text = String.Format("{0}B1.cfg", .Text)
                    uiDATFileName1.Text = String.Format("{0}B1.dat", .Text)
                    uiHeaderFileName.Text = String.Format("{0}.hdr", .Text)

                    ' empty out unused entries
                    uiCFGFileName2.Text = ""
                    uiDATFileName2.Text = ""

                Case 2
                    uiCFGFileName1.Text = String.Format("{0}B1.cfg", .Text)
                    uiDATFileName1.Text = String.Format("{0}B1.dat", .Text)
                    uiCFGFileName2.Text = String.Format("{0}B2.cfg", .Text)
                    uiDATFileName2.Text = String.Format("{0}B2.dat", .Text)
                    uiHeaderFileName.Text = String.Format("{0}.hdr", .Text)
            End Select

            'DR History Report:Fault Summary and Fault Sequence 
            uiFaultSummaryFileName.Text = String.Format("{0}_SUM.txt", .Text)
            uiFaultSeqFileName.Text = String.Format("{0}_SEQ.txt", .Text)
        End With
    End Sub

    Private Sub FaultFileNamesView_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' LoadProfile leaves only the first cfg/dat pair visible, moves the buttons up and shrinks
        ' the form to match the two files checked on OK.
        If _formMode = FormModeEnum.LoadProfile Then
            Me.Text = MLString.ml_string(1226, "COMTRADE Filenames")
            lblBaseFileNameTitle.Text = MLString.ml_string(1227, "Enter a Base File Name for the COMTRADE File")

            lblCFGFileName2.Visible = False
            uiCFGFileName2.Visible = False
            lblDATFileName2.Visible = False
            uiDATFileName2.Visible = False
            lblHeaderFileName.Visible = False
            uiHeaderFileName.Visible = False
            lblFaultSummaryFileName.Visible = False
            uiFaultSummaryFileName.Visible = False
            lblFaultSeqFileName.Visible = False
            uiFaultSeqFileName.Visible = False

            uiOK.Location = New Point(70, 136)
            uiCancel.Location = New Point(195, 136)
            Me.Height = 194

        ElseIf _formMode = FormModeEnum.MotorRecord Then
            Me.Text = MLString.ml_string(4225, "Motor Record Filenames")
            lblBaseFileNameTitle.Text = MLString.ml_string(4226, "Enter a Base File Name for the Motor Records")

            ' The summary row moves into the second cfg row's slot, so the first pair and the
            ' summary stay together. These are the three files checked on OK.
            lblFaultSummaryFileName.Top = lblCFGFileName2.Top
            uiFaultSummaryFileName.Top = lblCFGFileName2.Top
            lblCFGFileName2.Visible = False
            uiCFGFileName2.Visible = False
            lblDATFileName2.Visible = False
            uiDATFileName2.Visible = False
            lblHeaderFileName.Visible = False
            uiHeaderFileName.Visible = False
            lblFaultSeqFileName.Visible = False
            uiFaultSeqFileName.Visible = False

            uiOK.Location = New Point(70, 156)
            uiCancel.Location = New Point(195, 156)
            Me.Height = 214

        Else
            ' Fault mode keeps the designer layout with every row visible, matching the seven
            ' names checked on OK.
            Me.Text = MLString.ml_string(4264, "Fault Record Filenames")
            lblBaseFileNameTitle.Text = MLString.ml_string(216, "Enter a Base File Name for the Fault Records ")
        End If
    End Sub

End Class
