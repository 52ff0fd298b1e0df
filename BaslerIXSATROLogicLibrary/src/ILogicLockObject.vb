''' <summary>
''' Lets an object report whether it is lockable or locked, lock or unlock, and refresh its lock
''' marker.
''' </summary>
Public Interface ILogicLockObject

    ReadOnly Property IsLockable() As Boolean
    ReadOnly Property IsLocked() As Boolean

    Sub LockObject()
    Sub UnLockObject()
    Sub UpdateLockMarkerState()

End Interface
