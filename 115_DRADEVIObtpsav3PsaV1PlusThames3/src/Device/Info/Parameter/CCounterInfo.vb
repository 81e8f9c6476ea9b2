Namespace Device.Info.Parameter
    'Summary: CCounterInfo
    'Inherits: NA 
    'Imports: NA 
    'Interfaces: NA 

    Public Class CCounterInfo

        '----------------------------------------------------------------------
        'Variables:   Info  
        '----------------------------------------------------------------------
        Private myGeneralCounter As New CGeneralCounter
        ''' <summary>
        ''' Every instance starts with its own new counters. The setters below accept Nothing, and
        ''' Equals then throws NullReferenceException on it.
        ''' </summary>
        Private myPrintFunctionCounter As New CPrintFunctionCounter
        Private myScanFunctionCounter As New CScanFunctionCounter
        Private mySysSizeCounter As New CSysSizeCounter


        '----------------------------------------------------------------------
        'Properties:  GeneralCounter
        'Purpose:     get/set myGeneralCounter
        '----------------------------------------------------------------------
        '    Get: Return myGeneralCounter.
        '    Set: Set myGeneralCounter.
        '----------------------------------------------------------------------
        Public Property GeneralCounter() As CGeneralCounter
            Get
                Return myGeneralCounter
            End Get
            Set(ByVal Value As CGeneralCounter)
                myGeneralCounter = Value
            End Set
        End Property

        '----------------------------------------------------------------------
        'Properties:  PrintFunctionCounter
        'Purpose:     get/set myPrintFunctionCounter
        '----------------------------------------------------------------------
        '    Get: Return myPrintFunctionCounter.
        '    Set: Set myPrintFunctionCounter.
        '----------------------------------------------------------------------
        Public Property PrintFunctionCounter() As CPrintFunctionCounter
            Get
                Return myPrintFunctionCounter
            End Get
            Set(ByVal Value As CPrintFunctionCounter)
                myPrintFunctionCounter = Value
            End Set
        End Property

        '----------------------------------------------------------------------
        'Properties:  ScanFunctionCounter
        'Purpose:     get/set myScanFunctionCounter
        '----------------------------------------------------------------------
        '    Get: Return myScanFunctionCounter.
        '    Set: Set myScanFunctionCounter.
        '----------------------------------------------------------------------
        Public Property ScanFunctionCounter() As CScanFunctionCounter
            Get
                Return myScanFunctionCounter
            End Get
            Set(ByVal Value As CScanFunctionCounter)
                myScanFunctionCounter = Value
            End Set
        End Property

        '----------------------------------------------------------------------
        'Properties:  SysSizeCounter
        'Purpose:     get/set mySysSizeCounter
        '----------------------------------------------------------------------
        '    Get: Return mySysSizeCounter.
        '    Set: Set mySysSizeCounter.
        '----------------------------------------------------------------------
        Public Property SysSizeCounter() As CSysSizeCounter
            Get
                Return mySysSizeCounter
            End Get
            Set(ByVal Value As CSysSizeCounter)
                mySysSizeCounter = Value
            End Set
        End Property

        '----------------------------------------------------------------------
        'Function:    Copy
        'Purpose:     Copy object.(clone)
        'Parameters:  NA
        'Returns:     CCounterInfo
        '----------------------------------------------------------------------
        Public Function Copy() As CCounterInfo

            ' The returned object is new, and through CopyToObject it gets its own copies of the
            ' counters.
            Dim info As New CCounterInfo
            Copy = CopyToObject(info)

        End Function

        '----------------------------------------------------------------------
        'Function:    CopyToObject
        'Purpose:     Copy to object.(clone)
        'Parameters:  ByVal objInfo As CCounterInfo
        'Returns:     CCounterInfo
        '----------------------------------------------------------------------
        Public Function CopyToObject(ByVal objInfo As CCounterInfo) As CCounterInfo

            ' This assigns copies of the counters made by each counter's own Copy, so source
            ' and target hold independent counters. CSysSizeCounter holds no value, so its
            ' instance is shared.
            With objInfo
                .GeneralCounter = myGeneralCounter.Copy()
                .PrintFunctionCounter = myPrintFunctionCounter.Copy()
                .ScanFunctionCounter = myScanFunctionCounter.Copy()
                .SysSizeCounter = mySysSizeCounter
            End With
            CopyToObject = objInfo

        End Function

        '----------------------------------------------------------------------
        'Function:    Equals
        'Purpose:     Comparing.
        'Parameters:  ByVal objInfo As CCounterInfo
        'Returns:     Boolean
        '----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CCounterInfo) As Boolean

            ' objInfo must not be Nothing, and neither side may hold a Nothing counter, or the
            ' call throws NullReferenceException. Each counter is compared field by field by its
            ' own Equals, and the first mismatch returns False.
            With objInfo
                If .GeneralCounter.Equals(GeneralCounter) = False Then
                    Equals = False
                    Exit Function
                End If
                If .PrintFunctionCounter.Equals(PrintFunctionCounter) = False Then
                    Equals = False
                    Exit Function
                End If
                If .ScanFunctionCounter.Equals(ScanFunctionCounter) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysSizeCounter.Equals(SysSizeCounter) = False Then
                    Equals = False
                    Exit Function
                End If
            End With
            ' This is reached only when all four counters match. Equals(Object) and GetHashCode
            ' are not overridden, so collections and Object-typed callers still compare by
            ' reference.
            Equals = True

        End Function

    End Class

End Namespace
