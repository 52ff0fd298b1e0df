''' <summary>Interface for default value for the transaction layer.</summary>
Public Interface ITransaction
    ''' <summary>Gets the transaction object.</summary>
    ReadOnly Property Transaction() As Transaction

    ''' <summary>Instantiates a new transaction.</summary>
    Sub StartNewTransaction()

    ''' <summary>Structure for default value for the transaction layer.</summary>
    ''' <remarks>This structure can be expanded easily to suite custom default values
    ''' for the different types of transactions as well.</remarks>
    Structure DefaultValues
        ''' <summary>
        ''' This is a Const, so it is shared and read without an instance, and its value is
        ''' compiled into the code that uses it. 2000 ms is two seconds.
        ''' </summary>
        Public Const SETTING_WAITTIME_MS As Integer = 2000
        ''' <summary>
        ''' Count starts at 0 in every new DefaultValues instance.
        ''' </summary>
        Public Count As Integer
    End Structure
End Interface
