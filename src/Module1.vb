''' <summary>
''' Holds one program-wide string that any code in the project can read or change.
''' </summary>
Module Module1
    ''' <summary>
    ''' Stays Nothing until some code assigns it, since it has no initializer.
    ''' </summary>
    Public DB_Path As String
End Module
