' User-changeable descriptions of logic points are collected from three database tables into a
' dictionary keyed by logic variable name. Callers can then read them or change them through
' UpdateDescription. The dictionary is created only by LoadChangeableDescriptions, so that method
' must run before Count, Item, DescriptionItems, Add or UpdateDescription. Until then, those
' members fail on a Nothing dictionary. Each load starts a new, empty dictionary. DataDirty starts
' True and is set True again whenever UpdateDescription changes a description. Only a caller
' clears it.
Imports Basler.IXSATRO.DataLibrary
Imports System.Collections.Generic

Public Class LogicDescriptionList

#Region " Class Members "

    ''' <summary>
    ''' This starts True, so a newly created list reports itself as changed until a caller clears
    ''' the flag.
    ''' </summary>
    Private _dataDirty As Boolean = True

    Private _dictionary As Dictionary(Of String, LogicDescriptionItem)

#End Region

#Region " Properties and Related Methods "

    Private _count As Integer

    Public ReadOnly Property Count() As Integer
        Get
            Return _dictionary.Count
        End Get
    End Property

    Public Property DataDirty() As Boolean
        Get
            Return _dataDirty
        End Get
        Set(ByVal value As Boolean)
            _dataDirty = value
        End Set
    End Property

    Public ReadOnly Property DescriptionItems() As ICollection
        Get
            ' These are the dictionary's own values, so entries added later appear in a collection
            ' already handed out.
            Return _dictionary.Values
        End Get
    End Property

    ''' <summary>
    ''' An unknown key throws a general Exception with a localized message, not
    ''' KeyNotFoundException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal key As String) As LogicDescriptionItem
        Get
            If _dictionary.ContainsKey(key) = True Then
                Return _dictionary.Item(key)
            End If

            Throw New Exception(String.Format(MLString.ml_string(226, "Key '{0}' does not exist."), key))
        End Get
    End Property

    ''' <summary>
    ''' The description and isComboBoxString arguments are passed to the item constructor in swapped
    ''' order, matching its signature. A logicVariableName already present makes Dictionary.Add
    ''' throw ArgumentException.
    ''' </summary>
    Public Sub Add(ByVal logicVariableName As String, ByVal settingName As String, ByVal description As String, ByVal isComboBoxString As Boolean)
        Dim item As New LogicDescriptionItem(logicVariableName, settingName, isComboBoxString, description)
        _dictionary.Add(logicVariableName, item)
        item = Nothing
    End Sub

#End Region

#Region " Load Methods "

    Public Sub LoadChangeableDescriptions(ByVal mainDatabase As MainDatabase)
        ' The new dictionary is assigned before the reads start. If a read fails, the rows added
        ' before the failure remain in it.
        _dictionary = New Dictionary(Of String, LogicDescriptionItem)

        Try

            With mainDatabase

                Dim description As String
                Dim isComboBoxString As Boolean
                Dim logicVariable As String
                Dim settingName As String

                ' Input and output rows are keyed by PointName exactly as stored.
                Using reader As IDataReader = .ReadData(.ReadAllDataFromTableWhereCommand("LogicInputsOutputs", "UserChangeableDescription = 'True'"))
                    While reader.Read()
                        logicVariable = CStr(reader.Item("PointName").ToString)
                        settingName = CStr(reader.Item("SettingName").ToString)
                        description = CStr(reader.Item("Description").ToString)
                        ' CBool converts the column text. Text that is not a Boolean or a number
                        ' throws, and the catch below wraps that error.
                        isComboBoxString = CBool(reader.Item("IsComboBoxString").ToString)
                        Me.Add(logicVariable, settingName, description, isComboBoxString)
                    End While
                End Using

                Using reader As IDataReader = .ReadData(.ReadAllDataFromTableWhereCommand("LogicElements", "UserChangeableDescription = 'True'"))
                    While reader.Read()
                        ' An element row is keyed by its name plus "_T0". For example, ElementName
                        ' "Elem" gives "Elem_T0".
                        logicVariable = CStr(reader.Item("ElementName").ToString) + "_T0"
                        settingName = CStr(reader.Item("SettingName").ToString)
                        description = CStr(reader.Item("Description").ToString)
                        isComboBoxString = CBool(reader.Item("IsComboBoxString").ToString)
                        Me.Add(logicVariable, settingName, description, isComboBoxString)
                    End While
                End Using

                'Element Definition Items
                Using reader As IDataReader = .ReadData(.ReadAllDataFromTableWhereCommand("LogicElementDefinitions", "UserChangeableDescription = 'True'"))
                    While reader.Read()
                        ' PointType 0 is the title-line value in LogicElementData.PointTypeEnum.
                        ' Only title-line definitions are taken, keyed by element name, "_T" and
                        ' the position. Position 2 of "Elem" gives "Elem_T2". A title definition
                        ' at position 0 would produce the same key as the element's own row, and
                        ' the second Add would throw.
                        If CInt(reader.Item("PointType")) = 0 Then
                            logicVariable = CStr(reader.Item("ElementName").ToString) + String.Format("_T{0}", reader.Item("PointPosition").ToString)
                            settingName = CStr(reader.Item("SettingName").ToString)
                            description = CStr(reader.Item("Description").ToString)
                            isComboBoxString = CBool(reader.Item("IsComboBoxString").ToString)
                            Me.Add(logicVariable, settingName, description, isComboBoxString)
                        End If
                    End While
                End Using
            End With

        Catch ex As Exception
            ' Every failure, including a duplicate key or a bad conversion, is rethrown as one
            ' Exception with a localized message. The original error is kept as InnerException.
            Throw New Exception(MLString.ml_string(316, "Error Loading Logic Changeable Descriptions"), ex)
        End Try
    End Sub

#End Region

#Region " General Methods "

    ''' <summary>
    ''' Both the comparison and the stored value use the trimmed text. If the stored description is
    ''' "Trip" and the new one is " Trip ", nothing changes and DataDirty is left as it was. An
    ''' unknown variable throws instead of adding an entry.
    ''' </summary>
    Public Sub UpdateDescription(ByVal logicVariable As String, ByVal newDescription As String)
        If _dictionary.ContainsKey(logicVariable) = True Then
            Dim newDesc As String = Me.Item(logicVariable).Description
            If newDesc <> newDescription.Trim() Then
                Me.Item(logicVariable).Description = newDescription.Trim
                _dataDirty = True
            End If
        Else
            Throw New Exception(String.Format(MLString.ml_string(229, "Setting {0} not found."), logicVariable))
        End If
    End Sub

#End Region

#Region " LogicDescriptionItem Class "

    ''' <summary>
    ''' Only Description can be changed after construction. The name, setting name and combo-box
    ''' flag are fixed by the constructor.
    ''' </summary>
    Public Class LogicDescriptionItem

        Private _description As String = String.Empty

        Private _isComboBoxString As Boolean = False

        Private _logicVariableName As String = String.Empty

        Private _settingName As String = String.Empty

        Public Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Public ReadOnly Property IsComboBoxString() As Boolean
            Get
                Return _isComboBoxString
            End Get
        End Property

        Public ReadOnly Property LogicVariableName() As String
            Get
                Return _logicVariableName
            End Get
        End Property

        Public ReadOnly Property SettingName() As String
            Get
                Return _settingName
            End Get
        End Property

        Public Sub New(ByVal logicVariableName As String, ByVal settingName As String, ByVal isComboBoxString As Boolean, ByVal description As String)
            _logicVariableName = logicVariableName
            _settingName = settingName
            _isComboBoxString = isComboBoxString
            _description = description
        End Sub

    End Class

#End Region

End Class
