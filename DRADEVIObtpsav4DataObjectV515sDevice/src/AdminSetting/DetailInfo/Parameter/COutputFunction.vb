' Models an output function as twenty-one string values plus a nested CFoldNumber object. Every
' string starts as "" and FoldNumber starts as a new instance, so Copy and Equals can call methods
' on each member without a prior assignment. Copy builds a new instance and assigns each value;
' Equals walks the same members in the same order and returns at the first difference. A member
' added to this class must also be added to both Copy and Equals, or clones and comparisons will
' ignore it.
Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' COutputUnit holds one of these as its OutputFunction property, which the serializer writes
    ''' under the element name Function.
    ''' </summary>
    Public Class COutputFunction
        ''' <summary>
        ''' Each string field starts as "" rather than Nothing; Equals calls .Equals on these
        ''' property values, so this default is what lets a fresh instance be compared.
        ''' </summary>
        Private myShift As String = ""
        Public Property Shift() As String
            Get
                Return Me.myShift
            End Get
            Set(ByVal value As String)
                Me.myShift = value
            End Set
        End Property

        Private myMailBin As String = ""
        Public Property MailBin() As String
            Get
                Return Me.myMailBin
            End Get
            Set(ByVal value As String)
                Me.myMailBin = value
            End Set
        End Property

        Private myCornerStaple As String = ""
        Public Property CornerStaple() As String
            Get
                Return Me.myCornerStaple
            End Get
            Set(ByVal value As String)
                Me.myCornerStaple = value
            End Set
        End Property

        Private mySideStaple As String = ""
        Public Property SideStaple() As String
            Get
                Return Me.mySideStaple
            End Get
            Set(ByVal value As String)
                Me.mySideStaple = value
            End Set
        End Property

        Private myCenterStaple As String = ""
        Public Property CenterStaple() As String
            Get
                Return Me.myCenterStaple
            End Get
            Set(ByVal value As String)
                Me.myCenterStaple = value
            End Set
        End Property

        Private myPunch2Point As String = ""
        Public Property Punch2Point() As String
            Get
                Return Me.myPunch2Point
            End Get
            Set(ByVal value As String)
                Me.myPunch2Point = value
            End Set
        End Property

        Private myPunch3Point As String = ""
        Public Property Punch3Point() As String
            Get
                Return Me.myPunch3Point
            End Get
            Set(ByVal value As String)
                Me.myPunch3Point = value
            End Set
        End Property

        Private myPunch4Point As String = ""
        Public Property Punch4Point() As String
            Get
                Return Me.myPunch4Point
            End Get
            Set(ByVal value As String)
                Me.myPunch4Point = value
            End Set
        End Property

        Private myCenterFold As String = ""
        Public Property CenterFold() As String
            Get
                Return Me.myCenterFold
            End Get
            Set(ByVal value As String)
                Me.myCenterFold = value
            End Set
        End Property

        Private myMultiCenterFold As String = ""
        Public Property MultiCenterFold() As String
            Get
                Return Me.myMultiCenterFold
            End Get
            Set(ByVal value As String)
                Me.myMultiCenterFold = value
            End Set
        End Property

        Private myZFold As String = ""
        Public Property ZFold() As String
            Get
                Return myZFold
            End Get
            Set(ByVal value As String)
                myZFold = value
            End Set
        End Property

        Private myZigzagFold As String = ""
        Public Property ZigzagFold() As String
            Get
                Return Me.myZigzagFold
            End Get
            Set(ByVal value As String)
                Me.myZigzagFold = value
            End Set
        End Property

        Private myLetterFold As String = ""
        Public Property LetterFold() As String
            Get
                Return Me.myLetterFold
            End Get
            Set(ByVal value As String)
                Me.myLetterFold = value
            End Set
        End Property

        Private myMultiLetterFold As String = ""
        Public Property MultiLetterFold() As String
            Get
                Return myMultiLetterFold
            End Get
            Set(ByVal value As String)
                myMultiLetterFold = value
            End Set
        End Property

        Private myDoubleParallelFold As String = ""
        Public Property DoubleParallelFold() As String
            Get
                Return Me.myDoubleParallelFold
            End Get
            Set(ByVal value As String)
                Me.myDoubleParallelFold = value
            End Set
        End Property

        Private myMagazineFolding As String = ""
        Public Property MagazineFolding() As String
            Get
                Return Me.myMagazineFolding
            End Get
            Set(ByVal value As String)
                Me.myMagazineFolding = value
            End Set
        End Property

        Private myGateFold As String = ""
        Public Property GateFold() As String
            Get
                Return Me.myGateFold
            End Get
            Set(ByVal value As String)
                Me.myGateFold = value
            End Set
        End Property

        Private mySaddleStich As String = ""
        Public Property SaddleStich() As String
            Get
                Return Me.mySaddleStich
            End Get
            Set(ByVal value As String)
                Me.mySaddleStich = value
            End Set
        End Property

        Private myPerfectBinding As String = ""
        Public Property PerfectBinding() As String
            Get
                Return Me.myPerfectBinding
            End Get
            Set(ByVal value As String)
                Me.myPerfectBinding = value
            End Set
        End Property

        Private myCoverInsert As String = ""
        Public Property CoverInsert() As String
            Get
                Return Me.myCoverInsert
            End Get
            Set(ByVal value As String)
                Me.myCoverInsert = value
            End Set
        End Property

        Private myTrimming As String = ""
        Public Property Trimming() As String
            Get
                Return myTrimming
            End Get
            Set(ByVal value As String)
                myTrimming = value
            End Set
        End Property

        ''' <summary>
        ''' Declared by its full namespace path; it starts as a new CFoldNumber so that Copy can
        ''' call myFoldNumber.Copy() and Equals can call FoldNumber.Equals on an instance that was
        ''' never assigned one.
        ''' </summary>
        Private myFoldNumber As DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter.CFoldNumber = New DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter.CFoldNumber
        Public Property FoldNumber() As DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter.CFoldNumber
            Get
                Return myFoldNumber
            End Get
            Set(ByVal value As DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter.CFoldNumber)
                myFoldNumber = value
            End Set
        End Property

        ''' <summary>
        ''' Does nothing beyond the field initializers, which run before this body; XML
        ''' serialization needs a public parameterless constructor to create the object.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The result is assigned to the function name Copy and returned implicitly at End
        ''' Function, so there is no Return statement.
        ''' </summary>
        Public Function Copy() As COutputFunction
            Copy = New COutputFunction()
            With Copy
                ' The string assignments share references with this instance, which is harmless
                ' because strings are immutable.
                .Shift = Shift
                .MailBin = MailBin
                .CornerStaple = CornerStaple
                .SideStaple = SideStaple
                .CenterStaple = CenterStaple
                .Punch2Point = Punch2Point
                .Punch3Point = Punch3Point
                .Punch4Point = Punch4Point
                .CenterFold = CenterFold
                .MultiCenterFold = MultiCenterFold
                .ZFold = ZFold
                .ZigzagFold = ZigzagFold
                .LetterFold = LetterFold
                .MultiLetterFold = MultiLetterFold
                .DoubleParallelFold = DoubleParallelFold
                .MagazineFolding = MagazineFolding
                .GateFold = GateFold
                .SaddleStich = SaddleStich
                .PerfectBinding = PerfectBinding
                .CoverInsert = CoverInsert
                .Trimming = Trimming
                ' FoldNumber is the only member cloned through its own Copy; it reads the field
                ' directly, which refers to the same object as the FoldNumber property.
                .FoldNumber = myFoldNumber.Copy()
            End With
        End Function

        ''' <summary>
        ''' Checks run in the same order Copy assigns. For example, if only Trimming differs, the
        ''' twenty string checks before it pass, the Trimming check returns False, and FoldNumber is
        ''' never compared.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COutputFunction) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so values that differ only in
                ' letter case count as different.
                If Me.Shift.Equals(.Shift) = False Then
                    Return False
                End If

                If Me.MailBin.Equals(.MailBin) = False Then
                    Return False
                End If

                If Me.CornerStaple.Equals(.CornerStaple) = False Then
                    Return False
                End If

                If Me.SideStaple.Equals(.SideStaple) = False Then
                    Return False
                End If

                If Me.CenterStaple.Equals(.CenterStaple) = False Then
                    Return False
                End If

                If Me.Punch2Point.Equals(.Punch2Point) = False Then
                    Return False
                End If

                If Me.Punch3Point.Equals(.Punch3Point) = False Then
                    Return False
                End If

                If Me.Punch4Point.Equals(.Punch4Point) = False Then
                    Return False
                End If

                If Me.CenterFold.Equals(.CenterFold) = False Then
                    Return False
                End If

                If Me.MultiCenterFold.Equals(.MultiCenterFold) = False Then
                    Return False
                End If

                If Me.ZFold.Equals(.ZFold) = False Then
                    Return False
                End If

                If Me.ZigzagFold.Equals(.ZigzagFold) = False Then
                    Return False
                End If

                If Me.LetterFold.Equals(.LetterFold) = False Then
                    Return False
                End If

                If Me.MultiLetterFold.Equals(.MultiLetterFold) = False Then
                    Return False
                End If

                If Me.DoubleParallelFold.Equals(.DoubleParallelFold) = False Then
                    Return False
                End If

                If Me.MagazineFolding.Equals(.MagazineFolding) = False Then
                    Return False
                End If

                If Me.GateFold.Equals(.GateFold) = False Then
                    Return False
                End If

                If Me.SaddleStich.Equals(.SaddleStich) = False Then
                    Return False
                End If

                If Me.PerfectBinding.Equals(.PerfectBinding) = False Then
                    Return False
                End If

                If Me.CoverInsert.Equals(.CoverInsert) = False Then
                    Return False
                End If

                If Me.Trimming.Equals(.Trimming) = False Then
                    Return False
                End If

                ' Delegates to CFoldNumber.Equals; this is the only comparison not made on a
                ' string.
                If Me.FoldNumber.Equals(.FoldNumber) = False Then
                    Return False
                End If

            End With
            ' Reached only when all twenty-two checks have passed.
            Return True
        End Function

    End Class

End Namespace
