''' <summary>
''' Declares the contract for a device driven by text commands: read-only identity, version and
''' build strings, plus SendCommand, which takes one command string and returns the reply as a
''' string. Nested structures group the shared literals for command words, reply error texts,
''' separators and type names, so every caller compares against the same values.
''' </summary>
Public Interface IBaslerDeviceAscii
    ReadOnly Property Model() As String
    ReadOnly Property Style() As String
    ReadOnly Property SerialNumber() As String
    ReadOnly Property AppPartNumber() As String
    ReadOnly Property AppVerNumber() As String
    ReadOnly Property AppVerDate() As String
    ReadOnly Property BootVerNumber() As String
    ReadOnly Property BootVerDate() As String
    ReadOnly Property PCDataVerNumber() As String
    ReadOnly Property PCDataVerDate() As String
    ReadOnly Property ConfigInfo() As String
    ReadOnly Property BuildInfo() As String
    ReadOnly Property AllInfo() As String
    Function SendCommand(ByVal commandString As String) As String

    Structure Commands
        ''' <summary>
        ''' Each structure here carries a Count field because a Visual Basic structure must declare
        ''' at least one instance member, and constants alone would not compile.
        ''' </summary>
        Public Count As Integer
        Public Const ACCESS As String = "access"
        Public Const ACTIVATE As String = "activate"
        Public Const [DEFAULT_CMD] As String = "default"
        Public Const EDIT As String = "edit"
        Public Const EXIT_CMD As String = "exit"
        Public Const HELP As String = "help"
        Public Const LOGIN As String = "login"
        Public Const MAX As String = "max"
        Public Const METER As String = "meter"
        Public Const MIN As String = "min"
        Public Const PASSWORD As String = "passwd"
        Public Const READ As String = "read"
        Public Const RESTORE As String = "restore"
        Public Const SAVE As String = "save"
        Public Const SET_CMD As String = "set"
        Public Const TEST As String = "test"
        Public Const VERSION As String = "version"
    End Structure

    Structure Constants
        Public Count As Integer
        Public Const ADDRESS_LENGTH As Integer = 8
    End Structure

    ''' <summary>
    ''' These are whole reply texts, so a match depends on exact case and spacing, such as the two
    ''' spaces inside ACCESS_LOST.
    ''' </summary>
    Structure ErrorMessages
        Public Count As Integer
        Public Const BAD_CMD As String = "Bad Command"
        Public Const BAD_RANGE As String = "Out of Range"
        Public Const BAD_ADDR As String = "Out of Address"
        Public Const PASSREQD As String = "Password is required"
        Public Const BAD_PASSWD As String = "Wrong Password"
        Public Const BAD_MODE As String = "Rejected: Test Mode Required"
        Public Const TESTACTIVE As String = "Rejected: Test Mode Enabled"
        Public Const [CALIBACTIVE] As String = "Rejected: Calibration Enabled"
        Public Const NO_TREND_ERR As String = "No trending points available"
        Public Const ACCESS_LOST As String = "LOGIN TIME-OUT:  ACCESS LOST"
        Public Const GENERAL_ERROR As String = "?"
    End Structure

    Structure Separators
        Public Count As Integer
        ''' <summary>
        ''' A line feed alone, not carriage return plus line feed, is the command line separator.
        ''' </summary>
        Public Const COMMAND_LINE As String = ControlChars.Lf
        Public Const COMMAND_VALUE As String = "="
        Public Const COMMAND_END As String = ">"
        ''' <summary>
        ''' COMMAND_NAME and VER_NUM are both a period, so splitting a string on one also splits on
        ''' the other.
        ''' </summary>
        Public Const COMMAND_NAME As String = "."
        Public Const VER_NUM_DATE As String = " "
        Public Const VER_NUM As String = "."
        Public Const VER_TAG As String = "VER "
        Public Const STYLE_NUM As String = "-"
        Public Const INFO_ITEM As String = ":"
        Public Const START_BUILD_TAG As String = "START_BUILD"
        Public Const END_BUILD_TAG As String = "END_BUILD"
        Public Const INVALID_KEY As String = ";"
    End Structure

    ''' <summary>
    ''' These use the .NET names Single and Double, while IBaslerDevice.Types uses Float and adds
    ''' Bitmap, so a type name from one set does not always match the other.
    ''' </summary>
    Structure Types
        Public Count As Integer
        Public Const TYPE_BYTE As String = "Byte"
        Public Const TYPE_INT16 As String = "Int16"
        Public Const TYPE_INT32 As String = "Int32"
        Public Const TYPE_SINGLE As String = "Single"
        Public Const TYPE_DOUBLE As String = "Double"
        Public Const TYPE_STRING As String = "String"
    End Structure

End Interface
