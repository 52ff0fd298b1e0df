' Drives main-library jobs that open modal dialogs, answering those dialogs from a Windows Forms
' timer. The timer ticks on the test thread while the job's own modal loop pumps messages.
' OfflineSecurity is a BaseSecurity with fixed limits, no keys and a logon that always fails, so
' RequiredAccessCheck can run with no device. Each LibraryJobTests instance builds its database in
' its own GUID temp folder through NewDomain. NewDomain first creates the standard tables from an
' object list, then runs any extra SQL on a raw connection, and only then opens a TestDomain on
' the file.
Imports System.IO
Imports System.Windows.Forms
Imports Basler.DeviceLibrary

''' <summary>A device's security with no device: access levels are kept here and an offline logon grants nothing.</summary>
Friend Class OfflineSecurity
    Inherits BaseSecurity

    Public Sub New(ByVal app As IApplication)
        MyBase.New(app)
    End Sub

    ''' <summary>
    ''' Level names are the enum member names, so ConvertStringToEnum reverses this for any member;
    ''' an unknown name makes Enum.Parse throw.
    ''' </summary>
    Public Overrides Function ConvertEnumToString(ByVal level As ISecurity.AccessLevels) As String
        Return level.ToString()
    End Function
    Public Overrides Function ConvertStringToEnum(ByVal str As String) As ISecurity.AccessLevels
        Return CType([Enum].Parse(GetType(ISecurity.AccessLevels), str), ISecurity.AccessLevels)
    End Function
    ''' <summary>
    ''' Case is left as typed, but a user name is required.
    ''' </summary>
    Public Overrides ReadOnly Property EnforceAllCaps As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property EnforceUsername As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides ReadOnly Property EmptyUserInfo As String
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Every key getter returns an empty string, and the port number is 0: offline there are no
    ''' device keys to read or write.
    ''' </summary>
    Public Overrides Function GetMaxAccessLevelKey(ByVal index As Integer) As String
        Return ""
    End Function
    Public Overrides Function GetPasswordKey(ByVal index As Integer) As String
        Return ""
    End Function
    Public Overrides Function GetPortName(ByVal index As Integer) As String
        Return ""
    End Function
    Public Overrides Function GetPortNumber(ByVal portName As String) As Integer
        Return 0
    End Function
    Public Overrides Function GetSecuredAccessKey(ByVal index As Integer) As String
        Return ""
    End Function
    Public Overrides Function GetSettingNames(ByVal access As ISecurity.AccessType, ByVal deviceCCData As DeviceCCData) As ArrayList
        Return New ArrayList
    End Function
    Public Overrides Function GetUnsecuredAccessKey(ByVal index As Integer) As String
        Return ""
    End Function
    Public Overrides Function GetUserNameKey(ByVal index As Integer) As String
        Return ""
    End Function
    ''' <summary>
    ''' One port and one user; passwords and user names are both limited to 1 through 16 characters.
    ''' </summary>
    Public Overrides ReadOnly Property NumofPorts As Integer
        Get
            Return 1
        End Get
    End Property
    Public Overrides ReadOnly Property NumOfUsers As Integer
        Get
            Return 1
        End Get
    End Property
    Public Overrides ReadOnly Property PasswordMax As Integer
        Get
            Return 16
        End Get
    End Property
    Public Overrides ReadOnly Property PasswordMin As Integer
        Get
            Return 1
        End Get
    End Property
    Public Overrides ReadOnly Property UsernameMax As Integer
        Get
            Return 16
        End Get
    End Property
    Public Overrides ReadOnly Property UsernameMin As Integer
        Get
            Return 1
        End Get
    End Property
    ''' <summary>
    ''' The offline logon always fails, so a level can only be reached by setting the port's
    ''' ActiveAccess directly, as the first test does.
    ''' </summary>
    Protected Overrides Function RequestOfflineLogon(ByVal password As String, Optional ByVal userName As String = "") As Boolean
        Return False
    End Function
    Protected Overrides Function CreateLoginString(ByVal password As String, ByVal userName As String) As String
        ' The user name, the base class's delimiter and the password are joined in that order.
        Return userName & USERNAME_PASSWD_DELIMITER & password
    End Function
End Class

''' <summary>Jobs of the library on a small main database: log-in prompts, copying a settings group, DNP mappings.</summary>
Public Class LibraryJobTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance has its own GUID folder, so every test gets its own Test.dat.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "mainlib-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' An IOException on delete, such as one from a database file still open, is swallowed so
        ' cleanup does not fail the test.
        Try
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    Private Function NewDomain(ByVal objects As String(,), Optional ByVal extraSql As String() = Nothing) As TestDomain
        Dim database As String = Path.Combine(_folder, "Test.dat")
        ' The object list is passed on as given, Nothing included.
        TestDomain.CreateDatabase(database, objects)
        If extraSql IsNot Nothing Then
            ' The extra SQL runs on a separate connection that is closed before TestDomain opens
            ' the file, so the extra tables exist when the domain reads it.
            Using cn As New System.Data.SqlServerCe.SqlCeConnection(String.Format("Data Source={0}", database))
                cn.Open()
                For Each sql As String In extraSql
                    Using cmd As New System.Data.SqlServerCe.SqlCeCommand(sql, cn)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
        End If
        Return New TestDomain(database)
    End Function

    ''' <summary>
    ''' A user who cancels the log-in and then the retry question is not asked again: the check ends, not granted.
    ''' (Were the log-in shown a second time, the level is reached then, so that the check ends either way.)
    ''' </summary>
    <Fact>
    Public Sub RequiredAccessCheck_EndsWhenTheUserCancelsTheLogIn()
        ' No object list is given: this test needs only the security, not particular settings.
        Dim domain As TestDomain = NewDomain(Nothing)
        Dim security As New OfflineSecurity(domain)
        Dim logIns As Integer = 0
        Dim granted As Boolean
        ' Each dialog is handled once. The timer fires every 200 ms, and a dialog still closing
        ' would otherwise be counted again.
        Dim seen As New HashSet(Of Form)
        Using owner As New Form, answer As New Timer With {.Interval = 200}
            AddHandler answer.Tick, Sub()
                                        ' Only visible modal forms are answered, so the modeless
                                        ' owner is skipped. ToList copies the forms first, since
                                        ' closing dialogs may change OpenForms during the loop.
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal).ToList()
                                            If Not seen.Add(f) Then Continue For
                                            If TypeOf f Is LogonView Then
                                                logIns += 1
                                                ' On a second log-in, Admin is granted directly
                                                ' before that dialog closes, so the check returns
                                                ' rather than looping; the test then fails on the
                                                ' count instead of hanging.
                                                If logIns > 1 Then security.Port.ActiveAccess = ISecurity.AccessLevels.Admin
                                            End If
                                            ' Every modal form is cancelled, whether it is the
                                            ' log-in or the retry question.
                                            f.DialogResult = DialogResult.Cancel
                                        Next
                                    End Sub
            ' The owner is shown so the dialogs have a window to open over.
            owner.Show()
            answer.Start()
            ' This call blocks in the dialogs' modal loops, and the timer keeps answering them on
            ' this same thread.
            granted = security.RequiredAccessCheck(owner, ISecurity.AccessLevels.Admin)
        End Using

        Assert.False(granted)
        ' Only one log-in prompt: cancelling it and then cancelling the retry question ends the
        ' check.
        Assert.Equal(1, logIns)
    End Sub

    ''' <summary>OK with no target group chosen copies nothing: the dialog stays open and group 0 keeps its value.</summary>
    <Fact>
    Public Sub CopySettingsGroup_WithNoTargetChosen_CopiesNothing()
        ' General.Pickup.Group0 starts at 5 and Group1 at 7; AppVersionList 3 gives the CC
        ' version.
        Dim domain As TestDomain = NewDomain({{"General________Name", "2", "General.Name", "K1", "", "Unit"},
                                              {"General________Ver", "2", "AppVersionList", "K3", "", "3"},
                                              {"General________Pick0", "2", "General.Pickup.Group0", "K10", "", "5"},
                                              {"General________Pick1", "2", "General.Pickup.Group1", "K11", "", "7"}})
        ' Switches the domain to setting group 1 before the dialog opens.
        domain.SettingGroup(False) = 1
        Dim okClicked As Boolean = False
        Dim openAfterOK As Boolean = False
        Using answer As New Timer With {.Interval = 200}
            AddHandler answer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal).ToList()
                                            If TypeOf f Is CopySettingsGroupView Then
                                                ' The first tick clicks OK with no target checked. A
                                                ' later tick that still finds the dialog proves it
                                                ' stayed open, and then cancels it.
                                                If Not okClicked Then
                                                    okClicked = True
                                                    Dim ok As Button = CType(f.Controls.Find("uiOK", True).Single(), Button)
                                                    ' The click is posted with BeginInvoke, so it runs
                                                    ' from the dialog's own message loop after this tick
                                                    ' returns.
                                                    f.BeginInvoke(New MethodInvoker(AddressOf ok.PerformClick))
                                                Else
                                                    openAfterOK = True
                                                    f.DialogResult = DialogResult.Cancel
                                                End If
                                            Else
                                                ' Any other modal form is confirmed with OK so that
                                                ' it cannot block the copy dialog.
                                                f.DialogResult = DialogResult.OK
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            ' Returns only after a later tick has cancelled the dialog.
            Call New CopySettingsGroupController().Initialize(domain)
        End Using

        Assert.True(openAfterOK)
        ' Group 0 still holds 5, the value it was created with.
        Assert.Equal("5", domain.GetSettingValue("General.Pickup.Group0"))
    End Sub

    ''' <summary>
    ''' A mapping kept for the configuration is the one whose point (its internal index) the configuration has, whatever
    ''' user index it is mapped to: point 5 (in every configuration) mapped to user index 1 (a point of later ones only) stays.
    ''' </summary>
    <Fact>
    Public Sub DnpMapping_IsFilteredByTheCCOfItsOwnPoint()
        ' DNPAnalogPointMap holds one pair, 5:1, and the active count is 1; both must come through
        ' the filter unchanged.
        Dim domain As TestDomain = NewDomain({{"General________Name", "2", "General.Name", "K1", "", "Unit"},
                                              {"General________Ver", "2", "AppVersionList", "K3", "", "3"},
                                              {"Dnp____________Map", "2", "DNPAnalogPointMap", "K20", "", "5:1"},
                                              {"Dnp____________Count", "2", "DNPNumberOfActiveAIpoints", "K21", "", "1"}},
                                             {"CREATE TABLE DnpBinaryInList (Number INTEGER, [Group] TEXT, Name TEXT, BPI INTEGER, CCField TEXT)",
                                              "CREATE TABLE DnpAnalogInList (Number INTEGER, [Group] TEXT, Name TEXT, Description TEXT, DescriptionID INTEGER, Scale REAL, Units TEXT, CCField TEXT)",
                                              "CREATE TABLE DnpAnalogOutList (Number INTEGER, [Group] TEXT, Name TEXT, Description TEXT, DescriptionID INTEGER, Scale REAL, Units TEXT, CCField TEXT)",
                                              "INSERT INTO DnpAnalogInList VALUES (1, 'Meter', 'Later', 'Later', -1, 1, '', '5+')",
                                              "INSERT INTO DnpAnalogInList VALUES (5, 'Meter', 'Always', 'Always', -1, 1, '', '0+')"})
        Dim rules As New DnpRules(domain)
        ' Initialize reads the same Test.dat that the domain opened.
        rules.Initialize(Path.Combine(_folder, "Test.dat"), Nothing)

        rules.AdjustDNPSettingsForCC(Dnp.DnpMappingTypes.Analog)

        Assert.Equal("5:1", domain.GetSettingValue("DNPAnalogPointMap"))
        ' The count stays 1, matching the one mapping kept.
        Assert.Equal("1", domain.GetSettingValue("DNPNumberOfActiveAIpoints"))
    End Sub

    ''' <summary>An upload switched to the device's version goes on only on Yes or OK; the base CC change rules ask nothing.</summary>
    <Fact>
    Public Sub CCChangeRules_WithNothingToAsk_LetTheUploadGoOn()
        ' No object list; DefaultRTSettings gives AppVersionList the value 1.
        Dim domain As TestDomain = NewDomain(Nothing, {"CREATE TABLE DefaultRTSettings (SettingName TEXT, Data TEXT)",
                                                      "INSERT INTO DefaultRTSettings VALUES ('AppVersionList', '1')"})

        ' With nothing to ask, the rules answer OK, which lets the upload go on.
        Assert.Equal(DialogResult.OK, domain.CustomAppRules.AppCCVerChangedRules(True))
    End Sub

End Class
