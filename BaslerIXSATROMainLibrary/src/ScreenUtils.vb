Imports Basler.TracerX
Imports Basler.IXSATRO.CustomControls

Public NotInheritable Class ScreenUtils

    Private Const VIEW_NAME_LENGTH As Integer = 15

    Private Sub New()
    End Sub

    Public Shared Function GetObjectID(thisView As BaseView, thisObject As Control, Optional limitViewNameLength As Boolean = True, Optional checkObjectMaxLength As Boolean = True) As String
        Return GetObjectID(CType(thisView, Control).Name, thisObject.Name, thisView.ViewNameSuffix, limitViewNameLength, checkObjectMaxLength)
    End Function

    Public Shared Function GetObjectID(thisViewName As String, thisObjectName As String, Optional viewNameSuffix As String = "", Optional limitViewNameLength As Boolean = True, Optional checkObjectMaxLength As Boolean = True) As String
        'Warn about 100 char max; g.paramset max
        Dim thisID As New Text.StringBuilder

        ' A name over 100 characters shows a message and returns the literal "ERROR" instead of an
        ' ID. Pass checkObjectMaxLength False to skip this check.
        If checkObjectMaxLength AndAlso thisObjectName.Length > 100 Then
            MessageBox.Show(ml_string(570, "The control name exceeds the maximum length of 35 characters."))
            Return "ERROR"
        Else
            If limitViewNameLength Then
                ' The view name is padded with underscores or cut to exactly 15 characters, so the
                ' suffix always starts at position 15. For example, "Setup" becomes
                ' "Setup__________" (5 letters plus 10 underscores), and with suffix "A" and
                ' object "txtName" the ID is "Setup__________A:txtName". ParseObjectID relies on
                ' this fixed width.
                If thisViewName.Length < VIEW_NAME_LENGTH Then
                    Dim padding As Char = "_"c
                    thisID.Append(thisViewName)
                    thisID.Append(padding, VIEW_NAME_LENGTH - thisViewName.Length)
                Else
                    thisID.Append(thisViewName.Substring(0, VIEW_NAME_LENGTH))
                End If
            Else
                thisID.Append(thisViewName)
            End If

            thisID.Append(viewNameSuffix)
            thisID.Append(":")
            thisID.Append(thisObjectName)

            Return thisID.ToString
        End If
    End Function

    Public Shared Function GetControls(parent As Control) As ArrayList
        Dim controls As New ArrayList
        Dim ctrl As Control

        ' Only direct children are collected, not nested controls.
        For Each ctrl In parent.Controls
            controls.Add(ctrl)
        Next

        Return controls
    End Function

#Region " ObjectID Variable Descriptions "

    ''' <summary>
    ''' Get a list of text descriptions of the parent GroupBoxes of the given control.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <returns>A list of the parent descriptions, closest parent first</returns>
    ''' <remarks></remarks>
    Public Shared Function GetParentDescriptions(ByVal ctl As Control) As List(Of String)
        Dim parentList As New List(Of String)
        Dim par = ctl.Parent

        ' For MeterGrid descriptions, we want to add the specific meter entity name to the description list.
        Dim meterName As String
        ' The meter name is added first, so after the list is reversed it comes last, next to the
        ' control. The outermost group box comes first.
        If TypeOf ctl Is BaslerMeterValue Then
            meterName = CType(ctl, BaslerMeterValue).MeterGridColumnName
            If Not String.IsNullOrEmpty(meterName) Then
                parentList.Add(meterName)
            End If
        End If

        ' The walk stops at the first Form. Only GroupBoxes with non-empty text add entries.
        Do While par IsNot Nothing AndAlso TypeOf par IsNot Form
            If TypeOf (par) Is GroupBox Then
                If par.Text <> String.Empty Then
                    parentList.Add(par.Text)
                End If
            End If
            par = par.Parent
        Loop

        ' We built the list starting from the closest parent, so reverse it to be conventional.
        parentList.Reverse()

        Return parentList

    End Function

    Public Shared Function BuildFullDescription(ByVal ctl As Control, ByVal description As String) As String
        Return BuildFullDescription(GetParentDescriptions(ctl), description)
    End Function

    Public Shared Function BuildFullDescription(parentDescriptions As List(Of String), description As String) As String
        If parentDescriptions.Count > 0 Then
            ' For example, {"Protection", "Settings"} with "Pickup" gives "Protection - Settings -
            ' Pickup". An empty list returns the description unchanged.
            Return String.Format("{0} - {1}", String.Join(" - ", parentDescriptions.ToArray), description)
        Else
            Return description
        End If
    End Function

#End Region

#Region " Object ID Parsing "

    ''' <summary>
    ''' Describes the ViewName and ObjectName of an object's ObjectID.
    ''' </summary>
    Class ObjectIDParsed

        ''' <summary>
        ''' The first 15 characters of the View Name.
        ''' </summary>
        Property ViewName As String

        ''' <summary>
        ''' Characters of view name beyond the first 15.
        ''' </summary>
        Property ViewNameSuffix As String

        ''' <summary>
        ''' The text after the : delimiter of ObjectID, not including ViewNameSuffix (if it exists).
        ''' </summary>
        Property ObjectName As String
    End Class

    ''' <summary>
    ''' Use this methods to get access to the ViewName and ObjectName properties of the ObjectID.
    ''' </summary>
    ''' <param name="objectID"></param>
    ''' <returns>The parsed ObjectID object, or null if objectID is not properly formated.</returns>
    Public Shared Function ParseObjectID(objectID As String) As ObjectIDParsed

        ' Null, empty or colon-free input returns Nothing.
        If Not String.IsNullOrEmpty(objectID) AndAlso objectID.Contains(":") Then
            Dim info = objectID.Split(":"c)

            If info.Length > 1 AndAlso info(0).Length >= VIEW_NAME_LENGTH Then
                Dim result As New ObjectIDParsed

                result.ObjectName = info(1)
                ' The part before the first colon is split at position 15. The first 15
                ' characters, padding included, are the view name and the rest is the suffix. Any
                ' text after a second colon is dropped.
                result.ViewName = info(0).Substring(0, VIEW_NAME_LENGTH)
                result.ViewNameSuffix = IIf(info(0).Length > VIEW_NAME_LENGTH, info(0).Substring(VIEW_NAME_LENGTH, info(0).Length - VIEW_NAME_LENGTH), String.Empty)

                Return result
            End If
        End If
        Return Nothing

    End Function

#End Region

End Class
