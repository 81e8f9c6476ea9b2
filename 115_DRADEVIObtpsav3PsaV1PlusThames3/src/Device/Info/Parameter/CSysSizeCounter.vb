Namespace Device.Info.Parameter
    'Summary: CSysSizeCounter
    'Inherits: NA 
    'Imports: NA 
    'Interfaces: NA 

    ''' <summary>
    ''' System-size counter group of CCounterInfo. No file names a counter of it (CGeneralCounter
    ''' holds the Sys* counts), so it holds none and every two instances are equal.
    ''' </summary>
    Public Class CSysSizeCounter

        '----------------------------------------------------------------------
        'Function:    Equals
        'Purpose:     Comparing.
        'Parameters:  ByVal objInfo As CSysSizeCounter
        'Returns:     Boolean
        '----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSysSizeCounter) As Boolean
            Return True
        End Function

    End Class

End Namespace
