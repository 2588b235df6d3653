' Stand-in for the Hardlock dongle driver: no dongle can be attached here, so it always answers
' that none is found. Nothing sets it otherwise.
Public Module Dongle
    Public Const NotFound As Integer = -1

    ''' <summary>Opens the dongle; 0 when one answers, NotFound otherwise.</summary>
    Public Function Open() As Integer
        Return NotFound
    End Function

    ''' <summary>Reads one word of the opened dongle's memory.</summary>
    Public Function ReadWord(ByVal address As Integer) As Integer
        Throw New InvalidOperationException("No dongle is open.")
    End Function
End Module
