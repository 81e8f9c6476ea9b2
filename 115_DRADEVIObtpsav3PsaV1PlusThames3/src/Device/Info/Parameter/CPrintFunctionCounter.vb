' Keeps the print-function usage counters as text: a total and a large-size count plus fourteen
' Sys counters split into _1 and _2 sets. Each value sits in a private field that starts empty and
' is exposed by a read/write property. Copy builds a blank instance and lets CopyToObject copy all
' sixteen counters into it. Equals compares the same sixteen in the same order and returns at the
' first difference. BaseOID is a computed string outside that state, so neither operation touches
' it.
Namespace Device.Info.Parameter
    'Summary: CPrintFunctionCounter
    'Inherits: NA 
    'Imports: NA 
    'Interfaces: NA 

    Public Class CPrintFunctionCounter

        '----------------------------------------------------------------------
        'Member variable:   OID  
        '----------------------------------------------------------------------
        Private myTotalCount As String = ""                     'Total number of printed output during copy cycles
        ''' <summary>
        ''' All sixteen counters are strings that start empty, so nothing here limits their range,
        ''' and two fresh instances compare equal.
        ''' </summary>
        Private myLargeSizeCount As String = ""                 'Number of large prints(A3/B4/DC/11x17 etc..) during copy cycles
        ''' <summary>
        ''' The _1 set has TotalCount and LargeSizeCount entries numbered 1 to 4, and the _2 set
        ''' below has entries numbered 1, 2 and 4, giving eight plus six fields.
        ''' </summary>
        Private mySysPrintFunctionTotalCount1_1 As String = ""
        Private mySysPrintFunctionTotalCount2_1 As String = ""
        Private mySysPrintFunctionTotalCount3_1 As String = ""
        Private mySysPrintFunctionTotalCount4_1 As String = ""
        Private mySysPrintFunctionLargeSizeCount1_1 As String = ""
        Private mySysPrintFunctionLargeSizeCount2_1 As String = ""
        Private mySysPrintFunctionLargeSizeCount3_1 As String = ""
        Private mySysPrintFunctionLargeSizeCount4_1 As String = ""
        ''' <summary>
        ''' Adding a counter to either set means adding its field, its property, a line in
        ''' CopyToObject and a check in Equals. A counter left out of either routine is dropped from
        ''' copies or ignored in comparisons.
        ''' </summary>
        Private mySysPrintFunctionTotalCount1_2 As String = ""
        Private mySysPrintFunctionTotalCount2_2 As String = ""
        Private mySysPrintFunctionTotalCount4_2 As String = ""
        Private mySysPrintFunctionLargeSizeCount1_2 As String = ""
        Private mySysPrintFunctionLargeSizeCount2_2 As String = ""
        Private mySysPrintFunctionLargeSizeCount4_2 As String = ""

        '----------------------------------------------------------------------
        'Member variable:   OID of  
        '----------------------------------------------------------------------
        Public ReadOnly Property BaseOID() As String
            Get
                ' Recomputed on each call from a literal that CGeneralCounter and
                ' CScanFunctionCounter also return. It has no setter and no field, so it cannot
                ' differ between a copy and its source.
                Return "1.3.6.1.4.1.18334.1.1.1.5"
            End Get
        End Property

        '====================================================================================
        ' property accessor
        '====================================================================================
        ' for read and write
        Public Property TotalCount() As String
            Get
                ' Getters return the stored string as is, and setters keep whatever is passed,
                ' Nothing included; the effect of Nothing is described at Equals.
                Return myTotalCount
            End Get
            Set(ByVal Value As String)
                myTotalCount = Value
            End Set
        End Property
        ''' <summary>
        ''' LargeSizeCount is independent of TotalCount here; neither setter checks the other, so a
        ''' large-size count above the total is stored as given.
        ''' </summary>
        Public Property LargeSizeCount() As String
            Get
                Return myLargeSizeCount
            End Get
            Set(ByVal Value As String)
                myLargeSizeCount = Value
            End Set
        End Property
        ''' <summary>
        ''' The numbered properties map one to one onto the fields of the same name, and the code
        ''' attaches no behaviour to the digits.
        ''' </summary>
        Public Property SysPrintFunctionTotalCount1_1() As String
            Get
                Return mySysPrintFunctionTotalCount1_1
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionTotalCount1_1 = Value
            End Set
        End Property
        Public Property SysPrintFunctionTotalCount2_1() As String
            Get
                Return mySysPrintFunctionTotalCount2_1
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionTotalCount2_1 = Value
            End Set
        End Property
        Public Property SysPrintFunctionTotalCount3_1() As String
            Get
                Return mySysPrintFunctionTotalCount3_1
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionTotalCount3_1 = Value
            End Set
        End Property
        Public Property SysPrintFunctionTotalCount4_1() As String
            Get
                Return mySysPrintFunctionTotalCount4_1
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionTotalCount4_1 = Value
            End Set
        End Property
        Public Property SysPrintFunctionLargeSizeCount1_1() As String
            Get
                Return mySysPrintFunctionLargeSizeCount1_1
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionLargeSizeCount1_1 = Value
            End Set
        End Property
        Public Property SysPrintFunctionLargeSizeCount2_1() As String
            Get
                Return mySysPrintFunctionLargeSizeCount2_1
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionLargeSizeCount2_1 = Value
            End Set
        End Property
        Public Property SysPrintFunctionLargeSizeCount3_1() As String
            Get
                Return mySysPrintFunctionLargeSizeCount3_1
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionLargeSizeCount3_1 = Value
            End Set
        End Property
        Public Property SysPrintFunctionLargeSizeCount4_1() As String
            Get
                Return mySysPrintFunctionLargeSizeCount4_1
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionLargeSizeCount4_1 = Value
            End Set
        End Property
        Public Property SysPrintFunctionTotalCount1_2() As String
            Get
                Return mySysPrintFunctionTotalCount1_2
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionTotalCount1_2 = Value
            End Set
        End Property
        Public Property SysPrintFunctionTotalCount2_2() As String
            Get
                Return mySysPrintFunctionTotalCount2_2
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionTotalCount2_2 = Value
            End Set
        End Property
        Public Property SysPrintFunctionTotalCount4_2() As String
            Get
                Return mySysPrintFunctionTotalCount4_2
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionTotalCount4_2 = Value
            End Set
        End Property
        Public Property SysPrintFunctionLargeSizeCount1_2() As String
            Get
                Return mySysPrintFunctionLargeSizeCount1_2
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionLargeSizeCount1_2 = Value
            End Set
        End Property
        Public Property SysPrintFunctionLargeSizeCount2_2() As String
            Get
                Return mySysPrintFunctionLargeSizeCount2_2
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionLargeSizeCount2_2 = Value
            End Set
        End Property
        Public Property SysPrintFunctionLargeSizeCount4_2() As String
            Get
                Return mySysPrintFunctionLargeSizeCount4_2
            End Get
            Set(ByVal Value As String)
                mySysPrintFunctionLargeSizeCount4_2 = Value
            End Set
        End Property

        '====================================================================================
        ' class method
        '====================================================================================
        Public Function Copy() As CPrintFunctionCounter

            ' Every field of the blank instance starts empty and is overwritten below, so none of
            ' the default values survives the copy.
            Dim info As New CPrintFunctionCounter
            Copy = CopyToObject(info)

        End Function

        ''' <summary>
        ''' Fills objInfo through its property setters and returns objInfo, so Copy and callers that
        ''' refill an existing object share one path. Strings are immutable, so the shared
        ''' references do not tie the two objects together.
        ''' </summary>
        Public Function CopyToObject(ByVal objInfo As CPrintFunctionCounter) As CPrintFunctionCounter

            With objInfo
                .TotalCount = myTotalCount
                .LargeSizeCount = myLargeSizeCount
                ' The _1 counters are copied in index order 1 to 4, totals first and then large
                ' sizes.
                .SysPrintFunctionTotalCount1_1 = mySysPrintFunctionTotalCount1_1
                .SysPrintFunctionTotalCount2_1 = mySysPrintFunctionTotalCount2_1
                .SysPrintFunctionTotalCount3_1 = mySysPrintFunctionTotalCount3_1
                .SysPrintFunctionTotalCount4_1 = mySysPrintFunctionTotalCount4_1
                .SysPrintFunctionLargeSizeCount1_1 = mySysPrintFunctionLargeSizeCount1_1
                .SysPrintFunctionLargeSizeCount2_1 = mySysPrintFunctionLargeSizeCount2_1
                .SysPrintFunctionLargeSizeCount3_1 = mySysPrintFunctionLargeSizeCount3_1
                .SysPrintFunctionLargeSizeCount4_1 = mySysPrintFunctionLargeSizeCount4_1
                ' The _2 set follows the _1 set in the same total-then-large-size layout, with
                ' indexes 1, 2 and 4.
                .SysPrintFunctionTotalCount1_2 = mySysPrintFunctionTotalCount1_2
                .SysPrintFunctionTotalCount2_2 = mySysPrintFunctionTotalCount2_2
                .SysPrintFunctionTotalCount4_2 = mySysPrintFunctionTotalCount4_2
                .SysPrintFunctionLargeSizeCount1_2 = mySysPrintFunctionLargeSizeCount1_2
                .SysPrintFunctionLargeSizeCount2_2 = mySysPrintFunctionLargeSizeCount2_2
                ' This is the last of the sixteen assignments; without it, a copy would keep an
                ' empty SysPrintFunctionLargeSizeCount4_2.
                .SysPrintFunctionLargeSizeCount4_2 = mySysPrintFunctionLargeSizeCount4_2
            End With
            CopyToObject = objInfo

        End Function

        ''' <summary>
        ''' Returns True only if every counter matches under String.Equals, which is ordinal and
        ''' case-sensitive; for example, "1,200" and "1200" differ. objInfo must not be Nothing,
        ''' since its members are read first.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintFunctionCounter) As Boolean
            With objInfo
                ' String.Equals is called on objInfo's value and given this instance's value.
                ' Nothing on objInfo's side raises NullReferenceException, whereas Nothing on this
                ' side just returns False.
                If .TotalCount.Equals(TotalCount) = False Then
                    Equals = False
                    Exit Function
                End If
                If .LargeSizeCount.Equals(LargeSizeCount) = False Then
                    Equals = False
                    Exit Function
                End If
                ' Because CopyToObject transfers the same sixteen values, an object and its copy
                ' pass every check here, provided no counter is Nothing.
                If .SysPrintFunctionTotalCount1_1.Equals(SysPrintFunctionTotalCount1_1) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionTotalCount2_1.Equals(SysPrintFunctionTotalCount2_1) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionTotalCount3_1.Equals(SysPrintFunctionTotalCount3_1) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionTotalCount4_1.Equals(SysPrintFunctionTotalCount4_1) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionLargeSizeCount1_1.Equals(SysPrintFunctionLargeSizeCount1_1) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionLargeSizeCount2_1.Equals(SysPrintFunctionLargeSizeCount2_1) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionLargeSizeCount3_1.Equals(SysPrintFunctionLargeSizeCount3_1) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionLargeSizeCount4_1.Equals(SysPrintFunctionLargeSizeCount4_1) = False Then
                    Equals = False
                    Exit Function
                End If
                ' The _2 checks cover indexes 1, 2 and 4, matching the six _2 fields.
                If .SysPrintFunctionTotalCount1_2.Equals(SysPrintFunctionTotalCount1_2) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionTotalCount2_2.Equals(SysPrintFunctionTotalCount2_2) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionTotalCount4_2.Equals(SysPrintFunctionTotalCount4_2) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionLargeSizeCount1_2.Equals(SysPrintFunctionLargeSizeCount1_2) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionLargeSizeCount2_2.Equals(SysPrintFunctionLargeSizeCount2_2) = False Then
                    Equals = False
                    Exit Function
                End If
                If .SysPrintFunctionLargeSizeCount4_2.Equals(SysPrintFunctionLargeSizeCount4_2) = False Then
                    Equals = False
                    Exit Function
                End If

            End With
            ' Only reached after all sixteen comparisons succeed.
            Equals = True
        End Function

    End Class

End Namespace
