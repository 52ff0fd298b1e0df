Imports Basler.IXSATRO.DataLibrary
Imports System.Data
Imports Basler.Utilities

<Serializable()> _
Friend Class AutoGenComposite

	Private _CompositeName As String
	Public Property CompositeName() As String
		Get
			Return _CompositeName
		End Get
		Set(ByVal value As String)
			_CompositeName = value

		End Set
	End Property
	''' <summary>
	''' Initialized so a composite built outside the loader still has an empty collection;
	''' AddComposite replaces it with the collection loaded for that composite.
	''' </summary>
	Private _Controls As New AutoGenControlCollection
	Friend Property Controls() As AutoGenControlCollection
		Get
			Return _Controls
		End Get
		Set(ByVal value As AutoGenControlCollection)
			_Controls = value
		End Set
	End Property
    Private _XMax As Integer
    Public Property XMax() As Integer
        Get
            Return _XMax
        End Get
        Set(ByVal value As Integer)
            _XMax = value
        End Set
    End Property
    Private _YMax As Integer
    Public Property YMax() As Integer
        Get
            Return _YMax
        End Get
        Set(ByVal value As Integer)
            _YMax = value
        End Set
    End Property
    Private _IsHorinzontalAlignment As Boolean
    Public Property IsHorinzontalAlignment() As Boolean
        Get
            Return _IsHorinzontalAlignment
        End Get
        Set(ByVal value As Boolean)
            _IsHorinzontalAlignment = value
        End Set
    End Property
    Private _IsResizing As Boolean
    Public Property IsResizing() As Boolean
        Get
            Return _IsResizing
        End Get
        Set(ByVal value As Boolean)
            _IsResizing = value
        End Set
    End Property

    Private _IsPanel As Boolean
    Public Property IsPanel() As Boolean
        Get
            Return _IsPanel
        End Get
        Set(ByVal value As Boolean)
            _IsPanel = value
        End Set
    End Property

End Class
<Serializable()> _
Friend Class AutoGenCompositeCollection
    Inherits Dictionary(Of String, AutoGenComposite)

    Friend Sub AddComposite(ByVal viewName As String, ByVal controlCollection As AutoGenControlCollection, ByVal xMax As Integer, ByVal yMax As Integer, _
                            ByVal isHorizontalAlignment As Boolean, ByVal isResizing As Boolean, ByVal isPanel As Boolean)
        Dim key As String = viewName
        Dim comp As New AutoGenComposite With {.CompositeName = viewName, .Controls = controlCollection, .XMax = xMax, .YMax = yMax, .IsHorinzontalAlignment = isHorizontalAlignment, .IsResizing = isResizing, .IsPanel = isPanel}
        ' Dictionary.Add throws ArgumentException on a key already present, so two
        ' AutoGenComposites rows with the same CompositeName stop the load partway, keeping only
        ' the composites read before that row.
        Me.Add(key, comp)
    End Sub

    Public Sub LoadAutoGenComposites(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)
        ' Clearing first makes a reload replace, rather than merge, the previous contents; without
        ' it every name would already exist and AddComposite would throw on the first row.
        Me.Clear()

        Dim compositeDR As IDataReader

        compositeDR = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableCommand("AutoGenComposites"))

        ' Using disposes the reader even when a cast, an enum parse or the nested controls load
        ' throws.
        Using compositeDR
            While compositeDR.Read()
                Dim compositeName As String = compositeDR("CompositeName").ToString
                ' CType on a DBNull value throws InvalidCastException, so X_Max, Y_Max and the
                ' three flag columns must be filled in on every row.
                Dim xMax As Integer = CType(compositeDR("X_Max"), Integer)
                Dim yMax As Integer = CType(compositeDR("Y_Max"), Integer)
                Dim IsHorizontalAlignment As Boolean = CType(compositeDR("IsHorizontalAlignment"), Boolean)
                Dim IsResizing As Boolean = CType(compositeDR("IsResizing"), Boolean)
                Dim isPanel As Boolean = CType(compositeDR("IsPanel"), Boolean)
                ' Each composite row runs its own query against AutoGenCompositeControls.
                Dim controls As AutoGenControlCollection = AutoGenCompositeCollection.LoadAutoGenCompositesControls(mainDatabase, databaseStrings, compositeName)
                Me.AddComposite(compositeName, controls, xMax, yMax, IsHorizontalAlignment, IsResizing, isPanel)
            End While
        End Using
    End Sub
    Private Shared Function LoadAutoGenCompositesControls(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings, ByVal compositeName As String) As AutoGenControlCollection
        Dim controls As New AutoGenControlCollection

        Dim controlsDR As IDataReader
        ' The name is embedded in the WHERE text, so single quotes are doubled to keep it one
        ' string literal: O'Brien becomes O''Brien. The rows come back ordered by TabOrder.
        Dim sqlText As String = String.Format("CompositeName = '{0}' Order By CompositeName, TabOrder", compositeName.Replace("'", "''"))
        controlsDR = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableWhereCommand("AutoGenCompositeControls", sqlText))

        Using controlsDR
            While controlsDR.Read()
                Dim controlName As String = controlsDR("ControlName").ToString
                Dim controlType As String = controlsDR("ControlType").ToString
                Dim taborder As Integer = CType(controlsDR("Taborder"), Integer)
                Dim text As String
                Dim textID As Integer = CType(controlsDR("ControlTextID"), Integer)
                ' A negative ControlTextID uses the literal ControlText stored in the row; 0 or
                ' above fetches the language string with that ID. Both paths pass through
                ' ReplaceAscii.
                If textID < 0 Then
                    text = DirectCast(controlsDR("ControlText").ToString, String).ReplaceAscii
                Else
                    text = databaseStrings.GetMLString(textID).ReplaceAscii
                End If
                Dim lengthText As String = controlsDR("ControlLength").ToString
                ' Enum.Parse with ignoreCase accepts either the full names or the short aliases,
                ' so "normal", "M" and "m" all give Normal. An unknown name throws
                ' ArgumentException and stops the load.
                Dim ctlLength As AutoGenControl.CtlLength = CType([Enum].Parse(GetType(AutoGenControl.CtlLength), lengthText, True), AutoGenControl.CtlLength)
                Dim startProps As Integer
                Dim properties As String = DirectCast(controlsDR("Properties").ToString(), String)
                Dim agnp As New List(Of AutoGenProperty)

                If properties <> String.Empty Then
                    ' "Min=0, Max=100" gives the pairs (Min, 0) and (Max, 100) after trimming.
                    ' Values cannot contain commas. An entry without "=" makes delim(1) out of
                    ' range and throws IndexOutOfRangeException. An entry with a second "=" keeps
                    ' only the text between the first and second.
                    Dim props() As String = properties.Split(CChar(","))
                    For startProps = 0 To props.Length - 1
                        Dim delim() As String = props(startProps).Split(CChar("="))
                        agnp.Add(New AutoGenProperty(delim(0).Trim, delim(1).Trim))
                    Next startProps
                End If
                ' Tab order is the key in the collection, so two rows of one composite with the
                ' same Taborder make Add throw.
                controls.Add(controlName, taborder, controlType, text, ctlLength, agnp)
            End While
        End Using
        Return controls
    End Function

End Class
