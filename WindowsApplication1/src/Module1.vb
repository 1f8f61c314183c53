Module Module1
    ''' <summary>
    ''' Flags are passed ByRef so the call can write them back.
    ''' </summary>
    Public Declare Function InternetGetConnectedState Lib "wininet.dll" (ByRef dwflags As Integer, ByVal dwReserved As Integer) As Integer
End Module
