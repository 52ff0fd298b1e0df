''' <summary>
''' Patterns of the characters the BE1-11 accepts in user names and passwords (AppSecurity picks
''' one by CC version). Each is anchored and uses *, so it checks the characters only, not the
''' length. '|' is never allowed: it separates name and password in the login string.
''' </summary>
Friend Module DeviceHelper

    ''' <summary>Upper-case letters and digits (before CC 12).</summary>
    Public Const AllowCharsUppercase As String = "^[A-Z0-9]*$"

    ''' <summary>Letters, digits and the symbols AppSecurity.InvalidCharMessage lists (CC 12 on).</summary>
    Public Const AllowCharsExpandedNoPipe As String = "^[A-Za-z0-9`~!@#$%^&()\-_=+{}\[\]\\:"";'<>?./]*$"

    ''' <summary>The expanded set plus ',' and '*' (passwords from CC 14).</summary>
    Public Const AllowCharsExpandedPlus As String = "^[A-Za-z0-9`~!@#$%^&()\-_=+{}\[\]\\:"";'<>?,./*]*$"

End Module
