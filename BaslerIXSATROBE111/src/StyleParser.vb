Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Turns characters of a style number into BE1_11Style values. Style enum names have the form
''' CATEGORY_CODE.
''' </summary>
Class StyleParser
    ''' <summary>
    ''' Parses the StyleNumber and tries to match the category to a BE1_11Style.
    ''' </summary>
    ''' <param name="StyleNumber">The StyleNumber from a settings file or BESTwave file</param>
    ''' <param name="cat">The category being sought</param>
    ''' <param name="rtnSTyle">On successfully being found, the BE1_11Style variable that should be used outside this function.</param>
    ''' <returns>True if successful; false if unsuccessful.</returns>
    ''' <remarks>'FD' will match 'FULL DIFFERENTIAL PLUS' since a category hasn't been defined</remarks>
    Public Shared Function Parse(ByVal StyleNumber As String, ByVal cat As BE1_11StyleCategory, ByRef rtnSTyle As BE1_11Style) As Boolean
        ' The category name is the part before the first underscore.
        Dim category As String = Split(cat.ToString, "_")(0) 'look for the category in the BE1 style dictionary
        ' The character position is 7 plus the numeric value of the category, so category
        ' values must match positions in the style number. A category with value 3 reads the
        ' 11th character. A shorter style number throws.
        Dim largestring As Char = StyleNumber.Chars((7 + cat)) 'get the styleCode
        For Each s As String In [Enum].GetNames(GetType(BE1_11Style)) 'see if the style code is in the dictionary
            Dim cur() As String = Split(s, "_")
            If category = cur(0) Then ' The first part of the dictionary string is the category
                ' Only a one-character code can match, because the code is compared with a
                ' single character.
                If (cur(1) = largestring) Then 'The second part of the dictionary string is the chart ref, also the id of the script, the document, and the mini screen
                    ' The first matching enum name wins, so duplicate codes in one category
                    ' depend on declaration order.
                    rtnSTyle = [Enum].Parse(GetType(BE1_11Style), s)
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' This method will first parse the StyleNumber for the category of the given style.
    ''' Then it will compare the found style to the given style.  Also used for assest 'for' relations.
    ''' </summary>
    ''' <param name="StyleNumber">The unit's or file's StyleNumber to check against</param>
    ''' <param name="style">The style being checked</param>
    ''' <returns>True if the styles match</returns>
    Public Shared Function IsStyleSelected(ByVal StyleNumber As String, ByVal style As BE1_11Style) As Boolean
        Dim foundStyle As BE1_11Style
        If Parse(StyleNumber, ToCategory(style), foundStyle) Then
            Return foundStyle = style
        End If
        Return False
    End Function

    ''' <summary>
    ''' This method will first parse the StyleNumber for the category of each style in the params
    ''' Then it will compare the found style to each style.  Also used for assest 'for' relations.
    ''' </summary>
    ''' <param name="StyleNumber">The unit's or file's StyleNumber to check against</param>
    ''' <param name="styles">A series of styles to be checked</param>
    ''' <returns>True if any style matches</returns>
    Public Shared Function IsAnyStyleSelected(ByVal StyleNumber As String, ByVal ParamArray styles As BE1_11Style()) As Boolean
        For Each mStyle In styles
            Dim foundStyle As BE1_11Style
            If Parse(StyleNumber, ToCategory(mStyle), foundStyle) Then
                If mStyle = foundStyle Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Private Shared Function ToCategory(ByVal style As BE1_11Style) As BE1_11StyleCategory
        Dim categoryString As String = Split(style.ToString, "_")(0)
        ' Every BE1_11Style name must start with a BE1_11StyleCategory name, or Enum.Parse
        ' throws.
        Return [Enum].Parse(GetType(BE1_11StyleCategory), categoryString)
    End Function
End Class

''' <summary>
''' Marks an enum field with a CC version string, stored as given.
''' </summary>
<AttributeUsage(AttributeTargets.Field)> _
Friend NotInheritable Class StyleCCVersion
    Inherits Attribute

    Public ReadOnly Property CCVersion() As String
        Get
            Return _ccVersion
        End Get
    End Property
    Private _ccVersion As String

    Public Sub New(ByVal cc As String)
        _ccVersion = cc
    End Sub
End Class
