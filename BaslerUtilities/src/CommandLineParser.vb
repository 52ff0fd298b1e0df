Imports System.Collections.Specialized
Imports System.Text.RegularExpressions
Imports System.Collections.ObjectModel

''' <summary>
''' This class will parse the command line string to extract parameters of the form
''' key=value or key:value or key value.  The special "-" and "--" markers for the
''' keys are not included in the Item property keys.
''' </summary>
''' <remarks>
''' Notes:
''' for the command line.... /Params="/Key:Value /Other=Stuff" foo /Switch
''' we'll get 
'''  Parameter: Params - Value: /Key:Value /Other=Stuff
'''  Parameter: Switch - Value: True
''' </remarks>
Public Class CommandLineParser
    '
    '  Holds the collection
    '
    Private _parameters As StringDictionary

    '
    '  Name of the parameter that is still waiting for its value.
    '
    Private parameter As String = Nothing

    '
    '  Special characters to trim from start and end of parameter value.
    '
    Private trimChars() As Char = {"""", "'"}

    '
    '  Regular Expression for matching supported parameter format
    '  -, -- or / followed by an alpha-numeric parameter name, an optional
    '  colon (:) or equal (=) sign, and an optional parameter value. 
    '
    Private nameValueRegex As New Regex("^([/-]|--){1}(?<name>\w+)([:=])?(?<value>.+)?$")

    ''' <summary>
    ''' StringDictionary keys are case-insensitive; an unknown name returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal parameter As String) As String
        Get
            Return (_parameters(parameter))
        End Get
    End Property

    Public ReadOnly Property ParameterCount As Integer
        Get
            Return _parameters.Count
        End Get
    End Property
    ''' <summary>
    ''' Applications should pass the collection of arguments from the command line.
    ''' </summary>
    ''' <param name="args"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal args As ReadOnlyCollection(Of String))

        _parameters = New StringDictionary

        For Each s In args

            Dim m As Match = nameValueRegex.Match(s)
            If (m.Success) Then
                ' A name that is still waiting when the next switch arrives is stored as "True".
                If Not parameter Is Nothing Then
                    '
                    '  we've started a new parameter here...handle last command
                    '
                    If Not _parameters.ContainsKey(parameter) Then _parameters.Add(parameter, "True")
                End If
                parameter = m.Groups("name").Value
                ' A value attached with ":" or "=" is stored at once; otherwise the name waits for
                ' the next argument as its value.
                If m.Groups("value").Value.Trim(Me.trimChars) <> "" Then
                    ' StringDictionary.Add throws ArgumentException if the name was already added,
                    ' so a repeated switch fails the constructor.
                    _parameters.Add(parameter, m.Groups("value").Value.Trim(trimChars))
                    parameter = Nothing
                End If

            Else
                ' A bare argument with no name waiting, such as "foo" in the class example, is
                ' ignored.
                If Not (parameter Is Nothing) Then
                    If Not _parameters.ContainsKey(parameter) Then
                        _parameters.Add(parameter, s.Trim(Me.trimChars))
                        parameter = Nothing
                    Else
                        parameter = Nothing
                    End If
                End If
            End If

        Next

        ' A trailing switch with no value becomes "True".
        If Not (parameter Is Nothing) Then
            If Not _parameters.ContainsKey(parameter) Then _parameters.Add(parameter, "True")
        End If

    End Sub

End Class
