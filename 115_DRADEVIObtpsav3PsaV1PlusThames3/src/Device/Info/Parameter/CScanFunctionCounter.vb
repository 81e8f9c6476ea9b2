' Keeps six scan-related counters as strings behind read/write properties, each field starting
' empty. Copy creates a blank instance and lets CopyToObject copy the six values into it. Equals
' compares the same six in order and returns at the first difference. BaseOID is a computed string
' that neither operation reads.
Namespace Device.Info.Parameter
    'Summary: CScanFunctionCounter
    'Inherits: NA 
    'Imports: NA 
    'Interfaces: NA 

    Public Class CScanFunctionCounter

        '----------------------------------------------------------------------
        'Member variable:   OID  
        '----------------------------------------------------------------------
        Private myScanReadTotalCount As String = ""             'Total Number of scan reading cycles
        ''' <summary>
        ''' Being strings, the counts are never parsed: "5" and " 5" differ in Equals, and no limit
        ''' applies to what a setter stores.
        ''' </summary>
        Private myScanReadLargeSizeCount As String = ""         'Number of large sized pages scanned for read cycles
        Private myScanPrintTotalCount As String = ""            'Total number of pages used in scan printing
        Private myScanPrintLargeSizeCount As String = ""        'Number of large-size prints used in scan printing
        Private myScanSendCount As String = ""                  'Does not correspond to spec
        Private myScanReceiveCount As String = ""               'Does not correspond to spec

        '----------------------------------------------------------------------
        'Member variable:   OID of  
        '----------------------------------------------------------------------
        Public ReadOnly Property BaseOID() As String
            Get
                ' Returns the same literal as the other two counter classes on every call; with no
                ' field behind it, copies cannot disagree on it.
                Return "1.3.6.1.4.1.18334.1.1.1.5"
            End Get
        End Property

        '====================================================================================
        ' property accessor
        '====================================================================================
        ' for read and write
        Public Property ScanReadTotalCount() As String
            Get
                ' The properties just relay their fields, so any value is accepted, Nothing
                ' included, and the Nothing case matters in Equals.
                Return myScanReadTotalCount
            End Get
            Set(ByVal Value As String)
                myScanReadTotalCount = Value
            End Set
        End Property
        Public Property ScanReadLargeSizeCount() As String
            Get
                Return myScanReadLargeSizeCount
            End Get
            Set(ByVal Value As String)
                myScanReadLargeSizeCount = Value
            End Set
        End Property
        Public Property ScanPrintTotalCount() As String
            Get
                Return myScanPrintTotalCount
            End Get
            Set(ByVal Value As String)
                myScanPrintTotalCount = Value
            End Set
        End Property
        Public Property ScanPrintLargeSizeCount() As String
            Get
                Return myScanPrintLargeSizeCount
            End Get
            Set(ByVal Value As String)
                myScanPrintLargeSizeCount = Value
            End Set
        End Property
        ''' <summary>
        ''' ScanSendCount and ScanReceiveCount are copied and compared exactly like the four
        ''' counters above them.
        ''' </summary>
        Public Property ScanSendCount() As String
            Get
                Return myScanSendCount
            End Get
            Set(ByVal Value As String)
                myScanSendCount = Value
            End Set
        End Property
        Public Property ScanReceiveCount() As String
            Get
                Return myScanReceiveCount
            End Get
            Set(ByVal Value As String)
                myScanReceiveCount = Value
            End Set
        End Property

        '====================================================================================
        ' class method
        '====================================================================================
        Public Function Copy() As CScanFunctionCounter

            ' CopyToObject replaces all of the new instance's empty defaults, so the copy receives
            ' only this instance's values.
            Dim info As New CScanFunctionCounter
            Copy = CopyToObject(info)

        End Function

        ''' <summary>
        ''' Assigns each counter to objInfo through its setter and returns objInfo, letting a caller
        ''' refill an existing object. Because strings are immutable, the shared references mean the
        ''' two objects do not affect each other.
        ''' </summary>
        Public Function CopyToObject(ByVal objInfo As CScanFunctionCounter) As CScanFunctionCounter

            With objInfo
                .ScanReadTotalCount = myScanReadTotalCount
                .ScanReadLargeSizeCount = myScanReadLargeSizeCount
                .ScanPrintTotalCount = myScanPrintTotalCount
                .ScanPrintLargeSizeCount = myScanPrintLargeSizeCount
                .ScanSendCount = myScanSendCount
                .ScanReceiveCount = myScanReceiveCount
            End With
            CopyToObject = objInfo

        End Function

        ''' <summary>
        ''' True only if all six counters match by ordinal, case-sensitive comparison; objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScanFunctionCounter) As Boolean
            With objInfo
                ' Each check calls Equals on objInfo's string, so a Nothing there raises
                ' NullReferenceException; a Nothing in this instance only makes the method return
                ' False.
                If .ScanReadTotalCount.Equals(ScanReadTotalCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .ScanReadLargeSizeCount.Equals(ScanReadLargeSizeCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .ScanPrintTotalCount.Equals(ScanPrintTotalCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .ScanPrintLargeSizeCount.Equals(ScanPrintLargeSizeCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .ScanSendCount.Equals(ScanSendCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .ScanReceiveCount.Equals(ScanReceiveCount) = False Then
                    Equals = False
                    Exit Function
                End If
            End With
            ' Reached once all six checks pass, as for two fresh instances whose counters are all
            ' empty.
            Equals = True
        End Function

    End Class

End Namespace
