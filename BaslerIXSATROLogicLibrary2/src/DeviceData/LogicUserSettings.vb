' Holds the logic user settings read from the LogicUserSettings table, keyed by LogicStringID.
' Each setting starts with empty data that callers change only through UpdateLogicUserSetting.
' DataDirty starts True and is set True again whenever an update really changes a value. Nothing
' in this class sets it back to False; callers do that through the property setter.
Option Strict On
Option Explicit On

Imports System
Imports System.Linq
Imports Basler.TracerX

Namespace DeviceData

  <Serializable()>
  Public Class LogicUserSettings
#Region " Private Variables "
    <NonSerialized()> Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DeviceData.LogicUserSettings")

    ''' <summary>
    ''' Keyed by LogicStringID. Add skips repeated IDs, so the first row read for an ID is kept.
    ''' </summary>
    Private ReadOnly _logicUserSettings As Dictionary(Of String, LogicUserSetting)
#End Region

#Region " Properties "

    Public ReadOnly Property Count() As Integer
      Get
        Return _logicUserSettings.Count
      End Get
    End Property

    ''' <summary>
    ''' Starts True, so a freshly loaded set counts as dirty until a caller clears the flag.
    ''' </summary>
    Private _DataDirty As Boolean = True
    Property DataDirty() As Boolean
      Get
        Return _DataDirty
      End Get

      Set(ByVal value As Boolean)
        _DataDirty = value
      End Set
    End Property

    ''' <summary>
    ''' Returns the dictionary's live value view; changes to a setting's data are visible through
    ''' it.
    ''' </summary>
    Public ReadOnly Property UserSettingItems() As ICollection(Of LogicUserSetting)
      Get
        Return _logicUserSettings.Values
      End Get
    End Property

#End Region

#Region " Overloads "

    ''' <summary>
    ''' An unknown key throws a plain Exception.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal key As String) As LogicUserSetting
      Get
        If _logicUserSettings.ContainsKey(key) Then
          Return _logicUserSettings(key)
        Else
          Throw New Exception(String.Format("Key '{0}' does not exist.", key))
        End If
      End Get
    End Property

#End Region

#Region " Commands "

    Friend Sub New(ByVal mainDatabase As DataLibrary.MainDatabase)

      _logicUserSettings = New Dictionary(Of String, LogicUserSetting)

      Call LoadLogicUserSettings(mainDatabase)

    End Sub

    ''' <summary>
    ''' The new value is trimmed before it is compared and stored. If "abc" is stored, " abc "
    ''' changes nothing and leaves DataDirty as it was, while "abd" replaces the value and sets
    ''' DataDirty. An unknown ID throws, and a Nothing value throws when it is trimmed.
    ''' </summary>
    Public Sub UpdateLogicUserSetting(ByVal logicStringID As String, ByVal newUserSettingData As String)
      If (_logicUserSettings.ContainsKey(logicStringID)) Then
        If (Me.Item(logicStringID).UserSettingData <> newUserSettingData.Trim()) Then
          Me.Item(logicStringID).UserSettingData = newUserSettingData.Trim()
          Me.DataDirty = True
        End If
      Else
        Throw New Exception(String.Format("Setting {0} not found.", logicStringID))
      End If
    End Sub

    Private Sub Add(ByVal logicStringID As String, ByVal userSettingName As String, ByVal isComboBoxString As Boolean)
      If Not _logicUserSettings.ContainsKey(logicStringID) Then

        Dim listItem As New LogicUserSetting(logicStringID, userSettingName, isComboBoxString)
        _logicUserSettings.Add(logicStringID, listItem)
      End If
    End Sub

    Private Sub LoadLogicUserSettings(ByVal mainDatabase As DataLibrary.MainDatabase)
      Try
        ' Rows come ordered by LogicStringID. IsComboBoxString must read "True" or "False" in any
        ' case; any other text makes Convert.ToBoolean throw, and the error is rethrown wrapped.
        Using reader As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableOrderedCommand("LogicUserSettings", "LogicStringID"))
          While reader.Read()
            Dim logicStringID As String = reader("LogicStringID").ToString
            Dim userSettingName As String = reader("UserSettingName").ToString
            Dim isComboBoxString As Boolean = Convert.ToBoolean(reader("IsComboBoxString").ToString)

            Call Add(logicStringID, userSettingName, isComboBoxString)
          End While
        End Using
      Catch e As Exception
        Throw New Exception("Error Loading Logic User Settings", e)
      End Try

    End Sub

#End Region

    <Serializable()>
    Public Class LogicUserSetting

      Private _logicStringID As String
      Public ReadOnly Property LogicStringID() As String
        Get
          Return _logicStringID
        End Get
      End Property

      Private _userSettingName As String
      Public ReadOnly Property UserSettingName() As String
        Get
          Return _userSettingName
        End Get
      End Property

      Private _isComboBoxString As Boolean
      Public ReadOnly Property IsComboBoxString() As Boolean
        Get
          Return _isComboBoxString
        End Get
      End Property

      Private _userSettingData As String = String.Empty
      ''' <summary>
      ''' The setter is Friend, so code outside this assembly can change the data only through
      ''' UpdateLogicUserSetting.
      ''' </summary>
      Public Property UserSettingData() As String
        Get
          Return _userSettingData
        End Get
        Friend Set(ByVal value As String)
          _userSettingData = value
        End Set
      End Property

      Public Sub New(ByVal logicStringID As String, ByVal userSettingName As String, ByVal isComboBoxString As Boolean)
        _logicStringID = logicStringID
        _userSettingName = userSettingName
        _isComboBoxString = isComboBoxString
      End Sub

    End Class

  End Class

End Namespace
