' Maps integer string IDs to translated display text through MLString.ml_string, using "**ERROR**"
' to mark an unknown ID. GetComboProgramDataString turns a combo ID into a comma-separated list of
' string IDs. GetIndividualComboString then resolves each ID, either through GetMLString or, for
' -999, from the same position in the caller's comma-separated data. Only combo ID 0 is defined.
Imports Basler.IXSATRO.DataLibrary

Public Class DatabaseStrings
    Implements Basler.IXSATRO.DataLibrary.IDatabaseStrings

    ''' <summary>
    ''' For stringID 0 the result is the translated "Disable,Enable", from IDs 1 and 2. Any other ID
    ''' returns "**ERROR**" without looking at comboProgramData.
    ''' </summary>
    Public Function GetComboProgramDataString(ByVal stringID As Integer, ByVal comboProgramData As String) As String Implements DataLibrary.IDatabaseStrings.GetComboProgramDataString
        Dim pdStringID As String = String.Empty
        Dim retString As String = String.Empty

        Select Case stringID
            Case 0
                pdStringID = "1,2"

            Case Else
                retString = "**ERROR**"
        End Select

        If pdStringID = String.Empty Then
            retString = "**ERROR**"
        End If

        ' "**ERROR**" works as a sentinel, so only a real ID list reaches the per-item lookup.
        If retString <> "**ERROR**" Then
            retString = GetIndividualComboString(pdStringID, comboProgramData)
        End If

        Return retString

    End Function

    ''' <summary>
    ''' Gives one item per ID, in ID order, joined by commas. For example, IDs "1,-999" with data
    ''' "x,Custom" give "Disable,Custom". Each -999 needs a data entry at the same index, or
    ''' indexing throws, and CInt throws on a non-numeric ID.
    ''' </summary>
    Private Function GetIndividualComboString(ByVal stringID As String, ByVal comboProgramData As String) As String

        Dim arrStrIDs() As String = stringID.Split(New Char() {","c})
        Dim arrPDStrings() As String = comboProgramData.Split(New Char() {","c})

        Dim retStrBuilder As New System.Text.StringBuilder

        For i As Integer = 0 To arrStrIDs.Length - 1

            ' The separator goes before every item except the first, so there is no leading or
            ' trailing comma.
            If retStrBuilder.Length <> 0 Then
                retStrBuilder.Append(",")
            End If

            If CInt(arrStrIDs(i)) = -999 Then   'Case for user program strings
                retStrBuilder.Append(arrPDStrings(i))
            Else
                retStrBuilder.Append(GetMLString(CInt(arrStrIDs(i))))
            End If
        Next

        Return retStrBuilder.ToString

    End Function

    ''' <summary>
    ''' IDs 0 through 16 pass a catalog number and an English default to ml_string. Any other ID,
    ''' including -999, returns "**ERROR**".
    ''' </summary>
    Public Function GetMLString(ByVal stringID As Integer) As String Implements DataLibrary.IDatabaseStrings.GetMLString
        Select Case stringID
            Case 0
                Return MLString.ml_string(2077, "Load Share Module")
            Case 1
                Return MLString.ml_string(2084, "Disable")
            Case 2
                Return MLString.ml_string(2085, "Enable")
                'program data table stringids 
            Case 3
                Return MLString.ml_string(2091, "Application Build Date")
            Case 4
                Return MLString.ml_string(2076, "Part Number")
            Case 5
                Return MLString.ml_string(2068, "Application Version Number")
            Case 6
                Return MLString.ml_string(2071, "Version Number Info")
            Case 7
                Return MLString.ml_string(2070, "Boot Version Info")
            Case 8
                Return MLString.ml_string(10, "Model Number")
            Case 9
                Return MLString.ml_string(8, "Serial Number")
            Case 10
                Return MLString.ml_string(2075, "Default Gateway")
            Case 11
                Return MLString.ml_string(2073, "IP Address")
            Case 12
                Return MLString.ml_string(2072, "Subnet Mask")
            Case 13
                Return MLString.ml_string(2069, "Use DHCP")
            Case 14
                Return MLString.ml_string(2086, "General Settings")
            Case 15
                Return MLString.ml_string(2087, "Device Info")
            Case 16
                Return MLString.ml_string(2088, "Device Security Setup")
            Case Else
                Return "**ERROR**"
        End Select
    End Function

End Class
