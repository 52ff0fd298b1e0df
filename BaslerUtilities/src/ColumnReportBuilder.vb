' Builds a plain-text report in one StringBuilder from free text and fixed-width tables whose
' cells are padded with spaces to per-column widths. AddTable first calls UpdateColumnWidths,
' which widens columns too narrow for their header or cells and may wrap spaced headers onto a
' second line that is stored as the table's first row. It then writes the header and the rows,
' with optional delimiters between cells. The nested Table is changed in place by this, and GetRpt
' returns everything appended so far.
Imports System.Collections.Generic
Imports System.Text

Public Class ColumnReportBuilder
    Private _txt As New System.Text.StringBuilder
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.Utilities.ColumnReportBuilder")

    Public Sub AddText(ByVal val As String)
        _txt.Append(val)
    End Sub

    Public Sub AddLine(ByVal val As String)
        _txt.AppendLine(val)
    End Sub

    ''' <summary>
    ''' Pads only when val fits: ("ab", 5) gives "ab" and three spaces. A longer val is written
    ''' whole, and a maxSize of 0 or less adds no padding. A Nothing val appends nothing, and the
    ''' exception from its length check is caught.
    ''' </summary>
    Public Sub AddColumnText(ByVal val As String, ByVal maxSize As Integer)
        Try
            _txt.Append(val)
            If maxSize > 0 AndAlso val.Length <= maxSize Then
                _txt.Append(Space(maxSize - val.Length))
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub AddTable(ByVal grd As Table)

        Try
            ' This must run first because it may widen ColSizes, replace ColNames and insert a
            ' header row, and the loops below print all of these.
            UpdateColumnWidths(grd)
            With grd
                Dim colIndex As Integer = 0
                '=====================================================
                If .ColNames.Count > 0 Then
                    For Each s As String In .ColNames
                        AddColumnText(s, .ColSizes(colIndex))
                        colIndex += 1
                    Next
                    AddText(vbCrLf)
                End If

                '=====================================================

                For Each r As List(Of String) In .GetRows
                    colIndex = 0
                    For Each c As String In r
                        AddColumnText(c, .ColSizes(colIndex))
                        colIndex += 1
                        ' colIndex has already been advanced, so ColDelimiter(colIndex - 1) is the
                        ' delimiter after the cell just written, and none follows the last cell; a
                        ' row of three cells uses delimiters 0 and 1.
                        If .ColDelimiter.Count > 0 AndAlso colIndex <> 0 AndAlso colIndex <> r.Count Then
                            AddText(.ColDelimiter(colIndex - 1))
                        End If
                    Next
                    AddText(vbCrLf)
                Next
            End With
        Catch ex As Exception
            ' A row with more cells than ColSizes entries, or more gaps than delimiters when any
            ' are given, throws and is logged here; lines already appended stay in the report.
            log.Error(ex)
        End Try
    End Sub

    Public Function GetRpt() As String
        Return _txt.ToString()
    End Function

    ''' <summary>
    ''' this routine will correct for any columns too narrow for the value they contain.
    ''' </summary>
    ''' <param name="grd">The report.</param>
    ''' <remarks></remarks>
    Private Sub UpdateColumnWidths(ByVal grd As Table)
        Dim widths As New List(Of Integer)
        Dim hdrs As List(Of String) = New List(Of String)
        Dim hdrLine2 As List(Of String) = New List(Of String)
        Dim iColIndex As Integer = 0
        Dim bHasSecondHdrRow As Boolean = False

        widths.AddRange(grd.ColSizes)
        '
        '  First, check the column headers for columns width..split-up any words wider than the width..
        '
        hdrs.AddRange(grd.ColNames)
        ' This copy only gives hdrLine2 one slot per column, and each slot is emptied before use.
        hdrLine2.AddRange(grd.ColNames)

        With grd
            iColIndex = 0
            If .ColNames.Count > 0 Then
                For Each s As String In .ColNames
                    hdrLine2(iColIndex) = String.Empty

                    ' A width of 0 or less is never widened, and AddColumnText leaves such a
                    ' column unpadded.
                    If widths(iColIndex) > 0 AndAlso s.Length >= widths(iColIndex) Then
                        If s.Contains(" ") Then
                            Dim arr = s.Split(" "c)
                            Dim bDone As Boolean = False

                            hdrs(iColIndex) = String.Empty
                            ' Words fill line one while the running length plus the word stays
                            ' under the width. From the first word that does not fit, bDone sends
                            ' it and all later words to line two. With width 10, "Total Run Time"
                            ' gives "Total Run" and "Time ", and the width becomes 11.
                            For Each o As String In arr
                                If String.IsNullOrEmpty(hdrs(iColIndex)) Then
                                    hdrs(iColIndex) = o
                                ElseIf hdrs(iColIndex).Length + o.Length < widths(iColIndex) AndAlso Not bDone Then
                                    hdrs(iColIndex) += " "
                                    hdrs(iColIndex) += o
                                Else
                                    bHasSecondHdrRow = True
                                    bDone = True
                                    hdrLine2(iColIndex) += o
                                    hdrLine2(iColIndex) += " "
                                End If
                            Next
                        End If

                        ' A header with no spaces stays whole, so width 8 and "Frequency" give a
                        ' width of 11.
                        widths(iColIndex) = hdrs(iColIndex).Length + 2
                    End If
                    iColIndex += 1
                Next
            End If

            If (bHasSecondHdrRow) Then
                Dim sOld As New List(Of List(Of String))

                .ColNames.Clear()
                .ColNames.AddRange(hdrs)
                ' GetRows returns the live list, so it is copied before ClearRows empties it. The
                ' second header line then goes in ahead of the old rows.
                sOld.AddRange(.GetRows)
                .ClearRows()
                .AddRow(hdrLine2)
                For Each r As List(Of String) In sOld
                    .AddRow(r)
                Next
                sOld.Clear()
            End If
            ' This pass also covers the inserted header line; a width of 4 with cell "abcd" gives
            ' 6.
            For Each r As List(Of String) In .GetRows
                iColIndex = 0
                For Each c As String In r
                    If widths(iColIndex) > 0 AndAlso c.Length >= widths(iColIndex) Then
                        widths(iColIndex) = c.Length + 2
                    End If
                    iColIndex += 1
                Next
            Next

            .ColSizes.Clear()
            .ColSizes.AddRange(widths)
        End With
    End Sub

    Public Class Table
        Public Sub New()
        End Sub
        Public Property ColNames As List(Of String) = New List(Of String)
        Public Property ColSizes As List(Of Integer) = New List(Of Integer)
        Public Property ColDelimiter As List(Of String) = New List(Of String)

        Private _rows As List(Of List(Of String)) = New List(Of List(Of String))

        Public Sub Reset()
            ColNames.Clear()
            ColSizes.Clear()
            _rows.Clear()
            ColDelimiter.Clear()
        End Sub

        Public Sub AddRow(ByVal ParamArray r() As String)
            Dim al As New List(Of String)
            For Each s As String In r
                al.Add(s)
            Next
            AddRow(al)
        End Sub

        Public Sub AddRow(ByVal row As List(Of String))
            ' Stores the caller's list itself, so later changes to that list show in the table.
            _rows.Add(row)
        End Sub

        ''' <summary>
        ''' The blank row gets one empty cell per ColDelimiter entry, not one per column name.
        ''' </summary>
        Public Sub AddBlankRow()
            Dim al As New List(Of String)
            For i = 0 To ColDelimiter.Count - 1
                al.Add(String.Empty)
            Next
            _rows.Add(al)
        End Sub

        Public Sub ClearRows()
            _rows.Clear()
        End Sub

        Public Function GetRows() As List(Of List(Of String))
            Return _rows
        End Function
    End Class
End Class
