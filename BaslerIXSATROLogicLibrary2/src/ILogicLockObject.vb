''' <summary>
''' Provides lockability and lock-state queries, lock and unlock actions, and a lock marker refresh.
''' </summary>
Public Interface ILogicLockObject


    ReadOnly Property IsLockable() As Boolean
    ReadOnly Property IsLocked() As Boolean

    Sub LockObject()
    Sub UnLockObject()

    Sub UpdateLockMarkerState()

End Interface
