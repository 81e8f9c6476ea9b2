' Records the output finishing capabilities of a device as twenty-one independent text values:
' shift, mail bin, stapling, punching, folding, binding, cover insertion and trimming. None of the
' values is parsed or interpreted here; the class only stores, copies and compares them. The
' constructor starts every value as an empty string. Copy moves all of them to a new instance, and
' Equals compares them in declaration order, stopping at the first mismatch. A new value must be
' added to the fields, the properties, the constructor, Copy and Equals; any place that misses it
' will silently leave it out.
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class COutputFunction

        ''' <summary>Shift</summary>
        Private myShift As String
        ''' <summary>MailBin</summary>
        Private myMailBin As String
        ''' <summary>CornerStaple</summary>
        Private myCornerStaple As String
        ''' <summary>SideStaple</summary>
        Private mySideStaple As String
        ''' <summary>CenterStaple</summary>
        Private myCenterStaple As String
        ''' <summary>Punch2Point</summary>
        Private myPunch2Point As String
        ''' <summary>Punch3Point</summary>
        Private myPunch3Point As String
        ''' <summary>Punch4Point</summary>
        Private myPunch4Point As String
        ''' <summary>CenterFold</summary>
        Private myCenterFold As String
        ''' <summary>MultiCenterFold</summary>
        Private myMultiCenterFold As String
        ''' <summary>ZFold</summary>
        Private myZFold As String
        ''' <summary>ZigzagFold</summary>
        Private myZigzagFold As String
        ''' <summary>LetterFold</summary>
        Private myLetterFold As String
        ''' <summary>MultiLetterFold</summary>
        Private myMultiLetterFold As String
        ''' <summary>DoubleParallelFold</summary>
        Private myDoubleParallelFold As String
        ''' <summary>MagazineFolding</summary>
        Private myMagazineFolding As String
        ''' <summary>GateFold</summary>
        Private myGateFold As String
        ''' <summary>SaddleStich</summary>
        Private mySaddleStich As String
        ''' <summary>PerfectBinding</summary>
        Private myPerfectBinding As String
        ''' <summary>CoverInsert</summary>
        Private myCoverInsert As String
        ''' <summary>Trimming</summary>
        Private myTrimming As String

#Region "Property"

        ''' <summary>Shift</summary>
        Public Property Shift() As String
            Get
                ' Every getter returns the stored text unchanged, and every setter stores whatever
                ' it is given, including Nothing, without validation.
                Return myShift
            End Get
            Set(ByVal Value As String)
                myShift = Value
            End Set
        End Property
        ''' <summary>MailBin</summary>
        Public Property MailBin() As String
            Get
                Return myMailBin
            End Get
            Set(ByVal Value As String)
                myMailBin = Value
            End Set
        End Property
        ''' <summary>CornerStaple</summary>
        Public Property CornerStaple() As String
            Get
                ' The three stapling positions are separate values, so Copy and Equals handle each
                ' one on its own, and two objects that differ in any one of them are unequal.
                Return myCornerStaple
            End Get
            Set(ByVal Value As String)
                myCornerStaple = Value
            End Set
        End Property
        ''' <summary>SideStaple</summary>
        Public Property SideStaple() As String
            Get
                Return mySideStaple
            End Get
            Set(ByVal Value As String)
                mySideStaple = Value
            End Set
        End Property
        ''' <summary>CenterStaple</summary>
        Public Property CenterStaple() As String
            Get
                Return myCenterStaple
            End Get
            Set(ByVal Value As String)
                myCenterStaple = Value
            End Set
        End Property
        ''' <summary>Punch2Point</summary>
        Public Property Punch2Point() As String
            Get
                ' The 2, 3 and 4 point punch options are three separate strings, not one numeric
                ' setting, so each is copied and compared by itself.
                Return myPunch2Point
            End Get
            Set(ByVal Value As String)
                myPunch2Point = Value
            End Set
        End Property
        ''' <summary>Punch3Point</summary>
        Public Property Punch3Point() As String
            Get
                Return myPunch3Point
            End Get
            Set(ByVal Value As String)
                myPunch3Point = Value
            End Set
        End Property
        ''' <summary>Punch4Point</summary>
        Public Property Punch4Point() As String
            Get
                Return myPunch4Point
            End Get
            Set(ByVal Value As String)
                myPunch4Point = Value
            End Set
        End Property
        ''' <summary>CenterFold</summary>
        Public Property CenterFold() As String
            Get
                ' The fold variants from CenterFold through GateFold are independent values. No
                ' check ties a fold to its multi version, so both can be set at the same time.
                Return myCenterFold
            End Get
            Set(ByVal Value As String)
                myCenterFold = Value
            End Set
        End Property
        ''' <summary>MultiCenterFold</summary>
        Public Property MultiCenterFold() As String
            Get
                Return myMultiCenterFold
            End Get
            Set(ByVal Value As String)
                myMultiCenterFold = Value
            End Set
        End Property
        ''' <summary>ZFold</summary>
        Public Property ZFold() As String
            Get
                Return myZFold
            End Get
            Set(ByVal Value As String)
                myZFold = Value
            End Set
        End Property
        ''' <summary>ZigzagFold</summary>
        Public Property ZigzagFold() As String
            Get
                Return myZigzagFold
            End Get
            Set(ByVal Value As String)
                myZigzagFold = Value
            End Set
        End Property
        ''' <summary>LetterFold</summary>
        Public Property LetterFold() As String
            Get
                Return myLetterFold
            End Get
            Set(ByVal Value As String)
                myLetterFold = Value
            End Set
        End Property
        ''' <summary>MultiLetterFold</summary>
        Public Property MultiLetterFold() As String
            Get
                Return myMultiLetterFold
            End Get
            Set(ByVal Value As String)
                myMultiLetterFold = Value
            End Set
        End Property
        ''' <summary>DoubleParallelFold</summary>
        Public Property DoubleParallelFold() As String
            Get
                Return myDoubleParallelFold
            End Get
            Set(ByVal Value As String)
                myDoubleParallelFold = Value
            End Set
        End Property
        ''' <summary>MagazineFolding</summary>
        Public Property MagazineFolding() As String
            Get
                Return myMagazineFolding
            End Get
            Set(ByVal Value As String)
                myMagazineFolding = Value
            End Set
        End Property
        ''' <summary>GateFold</summary>
        Public Property GateFold() As String
            Get
                Return myGateFold
            End Get
            Set(ByVal Value As String)
                myGateFold = Value
            End Set
        End Property
        ''' <summary>SaddleStich</summary>
        Public Property SaddleStich() As String
            Get
                ' The property keeps the spelling SaddleStich. XmlSerializer names the element
                ' after the property, so renaming it changes the serialized form.
                Return mySaddleStich
            End Get
            Set(ByVal Value As String)
                mySaddleStich = Value
            End Set
        End Property
        ''' <summary>PerfectBinding</summary>
        Public Property PerfectBinding() As String
            Get
                Return myPerfectBinding
            End Get
            Set(ByVal Value As String)
                myPerfectBinding = Value
            End Set
        End Property
        ''' <summary>CoverInsert</summary>
        Public Property CoverInsert() As String
            Get
                Return myCoverInsert
            End Get
            Set(ByVal Value As String)
                myCoverInsert = Value
            End Set
        End Property
        ''' <summary>Trimming</summary>
        Public Property Trimming() As String
            Get
                Return myTrimming
            End Get
            Set(ByVal Value As String)
                myTrimming = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Every value starts as an empty string, not Nothing. Equals calls .Equals on this
        ''' instance's values, so each must hold a string before any comparison is made.
        ''' </summary>
        Public Sub New()
            ' The assignments follow the field declaration order, which makes a value left out
            ' when adding a new one easy to spot.
            myShift = ""
            myMailBin = ""
            myCornerStaple = ""
            mySideStaple = ""
            myCenterStaple = ""
            myPunch2Point = ""
            myPunch3Point = ""
            myPunch4Point = ""
            myCenterFold = ""
            myMultiCenterFold = ""
            myZFold = ""
            myZigzagFold = ""
            myLetterFold = ""
            myMultiLetterFold = ""
            myDoubleParallelFold = ""
            myMagazineFolding = ""
            myGateFold = ""
            mySaddleStich = ""
            myPerfectBinding = ""
            myCoverInsert = ""
            myTrimming = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' Produces a new instance whose twenty-one values equal this one's. Strings are immutable,
        ''' so sharing them by reference leaves the copy unaffected by later setter calls on this
        ''' object.
        ''' </summary>
        Public Function Copy() As COutputFunction
            Dim ret As New COutputFunction

            ' The values are written through the new object's property setters, so any logic later
            ' added to a setter also runs while copying.
            With ret
                .Shift = Me.Shift
                .MailBin = Me.MailBin
                .CornerStaple = Me.CornerStaple
                .SideStaple = Me.SideStaple
                .CenterStaple = Me.CenterStaple
                .Punch2Point = Me.Punch2Point
                .Punch3Point = Me.Punch3Point
                .Punch4Point = Me.Punch4Point
                .CenterFold = Me.CenterFold
                .MultiCenterFold = Me.MultiCenterFold
                .ZFold = Me.ZFold
                .ZigzagFold = Me.ZigzagFold
                .LetterFold = Me.LetterFold
                .MultiLetterFold = Me.MultiLetterFold
                .DoubleParallelFold = Me.DoubleParallelFold
                .MagazineFolding = Me.MagazineFolding
                .GateFold = Me.GateFold
                .SaddleStich = Me.SaddleStich
                .PerfectBinding = Me.PerfectBinding
                .CoverInsert = Me.CoverInsert
                .Trimming = Me.Trimming
            End With

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Declared Overloads, not Overrides. It runs only when the argument is statically typed
        ''' COutputFunction; calls made through Object, such as CollectionBase lookups, still use
        ''' reference equality from Object.Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputFunction) As Boolean
            ' objInfo must not be Nothing. Each check is ordinal and case-sensitive, and the first
            ' differing value returns False. For example, if only Trimming differs, the twenty
            ' earlier checks pass and the last one returns False.
            With objInfo
                ' A Nothing on objInfo's side gives False. This side must hold a string, which the
                ' constructor's empty strings ensure on a fresh object.
                If Not Me.Shift.Equals(.Shift) Then
                    Return False
                End If
                If Not Me.MailBin.Equals(.MailBin) Then
                    Return False
                End If
                If Not Me.CornerStaple.Equals(.CornerStaple) Then
                    Return False
                End If
                If Not Me.SideStaple.Equals(.SideStaple) Then
                    Return False
                End If
                If Not Me.CenterStaple.Equals(.CenterStaple) Then
                    Return False
                End If
                ' The punch values are compared one at a time, so objects that differ only in
                ' Punch3Point fail here on the second punch check.
                If Not Me.Punch2Point.Equals(.Punch2Point) Then
                    Return False
                End If
                If Not Me.Punch3Point.Equals(.Punch3Point) Then
                    Return False
                End If
                If Not Me.Punch4Point.Equals(.Punch4Point) Then
                    Return False
                End If
                If Not Me.CenterFold.Equals(.CenterFold) Then
                    Return False
                End If
                If Not Me.MultiCenterFold.Equals(.MultiCenterFold) Then
                    Return False
                End If
                If Not Me.ZFold.Equals(.ZFold) Then
                    Return False
                End If
                If Not Me.ZigzagFold.Equals(.ZigzagFold) Then
                    Return False
                End If
                If Not Me.LetterFold.Equals(.LetterFold) Then
                    Return False
                End If
                If Not Me.MultiLetterFold.Equals(.MultiLetterFold) Then
                    Return False
                End If
                If Not Me.DoubleParallelFold.Equals(.DoubleParallelFold) Then
                    Return False
                End If
                If Not Me.MagazineFolding.Equals(.MagazineFolding) Then
                    Return False
                End If
                If Not Me.GateFold.Equals(.GateFold) Then
                    Return False
                End If
                If Not Me.SaddleStich.Equals(.SaddleStich) Then
                    Return False
                End If
                If Not Me.PerfectBinding.Equals(.PerfectBinding) Then
                    Return False
                End If
                If Not Me.CoverInsert.Equals(.CoverInsert) Then
                    Return False
                End If
                If Not Me.Trimming.Equals(.Trimming) Then
                    Return False
                End If
            End With

            ' Reached only when all twenty-one values match, including when both objects still
            ' hold the empty strings set by the constructor.
            Return True
        End Function
#End Region

    End Class
End Namespace
