Public Class FileHistoryView
#Region "constructor"

    Public Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Rows are appended, not replaced, so calling this again duplicates them.
    ''' </summary>
    Public Sub Initialize(ByVal _fileHistory As Basler.IXSATRO.DataLibrary.DataFileHistoryCollection)

        For Each FileHistoryItem As Basler.IXSATRO.DataLibrary.DataFileHistoryCollection.DataFileHistoryItem In _fileHistory
            ' The string order must match the column order: date, user, PC, remarks.
            Dim FileHistoryDetail As ListViewItem = New ListViewItem(New String() {FileHistoryItem.DateNTime, FileHistoryItem.UserName, FileHistoryItem.PCName, FileHistoryItem.Remarks})
            uiHistoryList.Items.Add(FileHistoryDetail)
        Next

        ' Widths are set after the rows are added because they depend on the contents.
        SetColumnWidths(True)

    End Sub
#End Region

#Region "Private Event Handlers"

    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

#End Region

#Region "Private methods"
    Private Sub SetColumnWidths(ByVal useUpdate As Boolean)
        If useUpdate Then
            uiHistoryList.BeginUpdate()    'Turn off drawing while changes are made
        End If

        Dim columnHeaderWidth As Integer
        Dim totalWidthUsed As Integer = 0
        For Each ch As ColumnHeader In uiHistoryList.Columns
            ' Only the column displayed last is stretched; it gets the client width minus the
            ' widths summed so far, e.g. 500 - (120 + 80 + 90) = 210.
            If uiHistoryList.Columns.Count - 1 <> ch.DisplayIndex Then
                'first get the width needed by the header
                ch.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
                ' Keep the header width now, because the content resize below overwrites Width.
                columnHeaderWidth = ch.Width
                'then get the width needed by the contents
                ch.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                'if column header's width is > than content,
                'set it to the header width
                If (columnHeaderWidth > ch.Width) Then
                    ch.Width = columnHeaderWidth
                End If
                totalWidthUsed += ch.Width
            Else
                'Space left over
                ch.Width = uiHistoryList.ClientSize.Width - totalWidthUsed
            End If
        Next

        If useUpdate Then
            uiHistoryList.EndUpdate()     'Now turn the drawing back on again
        End If
    End Sub

#End Region
End Class
