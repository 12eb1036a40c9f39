Namespace TB.Enumerations
Public Module modEnumeration
    ''' <summary>
    ''' State of a form or control while its one-time set-up runs.
    ''' </summary>
    Public Enum InitializeEnum
        NotInitialized
        IsInitializing
        Initialized
    End Enum
End Module
End Namespace
