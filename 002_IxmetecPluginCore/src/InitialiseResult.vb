''' <summary>
''' Successful is value 0, so an unset result reads as Successful.
''' </summary>
Public Enum InitialiseResult
    ''' <summary>
    ''' Plugin initialised successfully.
    ''' </summary>
    Successful
    ''' <summary>
    ''' Plugin failed to initialise.
    ''' </summary>
    Failed
End Enum
