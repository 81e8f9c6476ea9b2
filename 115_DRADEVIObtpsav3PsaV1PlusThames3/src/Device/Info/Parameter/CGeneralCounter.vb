' Keeps a device's general usage counters as text, each in a private field that starts empty and
' sits behind a read/write property. Copy creates a blank instance and fills it through
' CopyToObject, which copies all fourteen counters. Equals checks the same fourteen in the same
' order and stops at the first difference. No value is ever parsed, so both operations work purely
' on strings, and BaseOID, computed on each call, is not part of the copied or compared state.
Namespace Device.Info.Parameter
    'Summary: CGeneralCounter
    'Inherits: NA 
    'Imports: NA 
    'Interfaces: NA 

    Public Class CGeneralCounter

        '----------------------------------------------------------------------
        'Member variable:   OID  
        '----------------------------------------------------------------------
        Private myTotalCount As String = ""                     'Total number of printed output
        ''' <summary>
        ''' Counts are held as strings, so no range or overflow check applies, and Equals sees "10"
        ''' and "010" as different values.
        ''' </summary>
        Private myLargeSizeCount As String = ""                 'Number of prints(A3/B4/DC/11x17 etc..)
        Private myDuplexCount As String = ""                    'Number of Duplex(two-sided) prints
        Private myScanTotalCount As String = ""                 'Number of original pages scanned for reading or sending
        Private myTotalJamCount As String = ""                  'Number of occurences impeding operation
        Private myTotalTroubleCount As String = ""              'Number of times a service calls have occurred 
        Private myTotalOriginalCount As String = ""             'Number of originals
        Private myTotalPaperCount As String = ""                'Total number of impressions
        ''' <summary>
        ''' The Sys fields are a second set beside the plain counts above; CopyToObject and Equals
        ''' handle them exactly like the others, after them.
        ''' </summary>
        Private mySysTotalCount As String = ""                  'System Size Total Count
        Private mySysDuplexCount As String = ""                 'System Size Duplex Count
        Private mySysTotalOriginalCount As String = ""          'System Size Total Original Count
        Private mySysTotalPaperCount As String = ""             'System Size Total Paper Count
        Private mySysLargeSizeCount As String = ""              'System Size Large Size Count
        Private mySysLargeDuplexCount As String = ""            'System Size Large Duplex Count

        '----------------------------------------------------------------------
        'Member variable:   OID of  
        '----------------------------------------------------------------------
        Public ReadOnly Property BaseOID() As String
            Get
                ' Built on every call with no backing field. CPrintFunctionCounter and
                ' CScanFunctionCounter return the same text, so the value alone does not tell the
                ' three classes apart.
                Return "1.3.6.1.4.1.18334.1.1.1.5"
            End Get
        End Property

        '====================================================================================
        ' property accessor
        '====================================================================================
        ' for read and write
        Public Property TotalCount() As String
            Get
                ' Each setter stores its value unchanged, with no validation or trimming; a
                ' Nothing stored here later decides how Equals behaves, as noted there.
                Return myTotalCount
            End Get
            Set(ByVal Value As String)
                myTotalCount = Value
            End Set
        End Property
        Public Property LargeSizeCount() As String
            Get
                Return myLargeSizeCount
            End Get
            Set(ByVal Value As String)
                myLargeSizeCount = Value
            End Set
        End Property
        Public Property DuplexCount() As String
            Get
                Return myDuplexCount
            End Get
            Set(ByVal Value As String)
                myDuplexCount = Value
            End Set
        End Property
        Public Property ScanTotalCount() As String
            Get
                Return myScanTotalCount
            End Get
            Set(ByVal Value As String)
                myScanTotalCount = Value
            End Set
        End Property
        Public Property TotalJamCount() As String
            Get
                Return myTotalJamCount
            End Get
            Set(ByVal Value As String)
                myTotalJamCount = Value
            End Set
        End Property
        Public Property TotalTroubleCount() As String
            Get
                Return myTotalTroubleCount
            End Get
            Set(ByVal Value As String)
                myTotalTroubleCount = Value
            End Set
        End Property
        Public Property TotalOriginalCount() As String
            Get
                Return myTotalOriginalCount
            End Get
            Set(ByVal Value As String)
                myTotalOriginalCount = Value
            End Set
        End Property
        Public Property TotalPaperCount() As String
            Get
                Return myTotalPaperCount
            End Get
            Set(ByVal Value As String)
                myTotalPaperCount = Value
            End Set
        End Property
        Public Property SysTotalCount() As String
            Get
                Return mySysTotalCount
            End Get
            Set(ByVal Value As String)
                mySysTotalCount = Value
            End Set
        End Property
        Public Property SysDuplexCount() As String
            Get
                Return mySysDuplexCount
            End Get
            Set(ByVal Value As String)
                mySysDuplexCount = Value
            End Set
        End Property
        Public Property SysTotalOriginalCount() As String
            Get
                Return mySysTotalOriginalCount
            End Get
            Set(ByVal Value As String)
                mySysTotalOriginalCount = Value
            End Set
        End Property
        Public Property SysTotalPaperCount() As String
            Get
                Return mySysTotalPaperCount
            End Get
            Set(ByVal Value As String)
                mySysTotalPaperCount = Value
            End Set
        End Property
        Public Property SysLargeSizeCount() As String
            Get
                Return mySysLargeSizeCount
            End Get
            Set(ByVal Value As String)
                mySysLargeSizeCount = Value
            End Set
        End Property
        Public Property SysLargeDuplexCount() As String
            Get
                Return mySysLargeDuplexCount
            End Get
            Set(ByVal Value As String)
                mySysLargeDuplexCount = Value
            End Set
        End Property

        '====================================================================================
        ' class method
        '====================================================================================
        Public Function Copy() As CGeneralCounter

            ' A blank instance has every counter set to an empty string, and CopyToObject then
            ' overwrites all fourteen, so the copy reflects only this instance's values.
            Dim info As New CGeneralCounter
            Copy = CopyToObject(info)

        End Function

        ''' <summary>
        ''' Writes this instance's counters into objInfo and returns objInfo itself, so a caller can
        ''' refill an existing object. Sharing the string references leaves the two objects
        ''' independent because strings are immutable.
        ''' </summary>
        Public Function CopyToObject(ByVal objInfo As CGeneralCounter) As CGeneralCounter

            With objInfo
                ' Assigning through the setters rather than the target's fields means any logic
                ' later added to a setter also runs during copying.
                .TotalCount = myTotalCount
                .LargeSizeCount = myLargeSizeCount
                .DuplexCount = myDuplexCount
                .ScanTotalCount = myScanTotalCount
                .TotalJamCount = myTotalJamCount
                .TotalTroubleCount = myTotalTroubleCount
                .TotalOriginalCount = myTotalOriginalCount
                .TotalPaperCount = myTotalPaperCount
                .SysTotalCount = mySysTotalCount
                ' Reads the SysDuplexCount property instead of its field; the getter just returns
                ' mySysDuplexCount, so the value written is the same.
                .SysDuplexCount = SysDuplexCount
                .SysTotalOriginalCount = mySysTotalOriginalCount
                .SysTotalPaperCount = mySysTotalPaperCount
                .SysLargeSizeCount = mySysLargeSizeCount
                .SysLargeDuplexCount = mySysLargeDuplexCount
            End With
            ' Returning the argument lets Copy hand the filled object straight back as its own
            ' result.
            CopyToObject = objInfo

        End Function

        ''' <summary>
        ''' Returns True only when all fourteen counters match in the case-sensitive ordinal
        ''' comparison that String.Equals performs; objInfo itself must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralCounter) As Boolean
            With objInfo
                ' The call is made on objInfo's value with this instance's value as the argument.
                ' A Nothing in objInfo raises NullReferenceException, while a Nothing here only
                ' makes the result False.
                If .TotalCount.Equals(TotalCount) = False Then
                    Equals = False
                    Exit Function
                End If
                ' Every later check repeats this pattern, so the Nothing rule above holds for each
                ' counter, not only TotalCount.
                If .LargeSizeCount.Equals(LargeSizeCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .DuplexCount.Equals(DuplexCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .ScanTotalCount.Equals(ScanTotalCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .TotalJamCount.Equals(TotalJamCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .TotalTroubleCount.Equals(TotalTroubleCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .TotalOriginalCount.Equals(TotalOriginalCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .TotalPaperCount.Equals(TotalPaperCount) = False Then
                    Equals = False
                    Exit Function
                End If
                ' Check order decides only which mismatch ends the function first; the returned
                ' value is the same in any order.
                If .SysTotalCount.Equals(SysTotalCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysDuplexCount.Equals(SysDuplexCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysTotalOriginalCount.Equals(SysTotalOriginalCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysTotalPaperCount.Equals(SysTotalPaperCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysLargeSizeCount.Equals(SysLargeSizeCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysLargeDuplexCount.Equals(SysLargeDuplexCount) = False Then
                    Equals = False
                    Exit Function
                End If

            End With
            ' Reached only when none of the fourteen checks exited early, for example when both
            ' objects are fresh and every field is still empty.
            Equals = True
        End Function

    End Class

End Namespace
