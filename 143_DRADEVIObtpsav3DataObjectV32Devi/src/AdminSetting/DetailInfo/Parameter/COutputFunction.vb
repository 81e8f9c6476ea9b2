' Holds the finishing functions an output unit offers, such as stapling, punching, folding,
' binding and trimming, as twenty-one independent text values, each backed by a private field that
' starts as an empty string. Nothing here reads or interprets those values: the properties only
' store them, Copy builds a second instance with the same texts, and Equals checks two instances
' value by value. COutputUnit keeps one of these as its OutputFunction and creates a new one by
' default; its own Copy and Equals call the ones here after handling Name. The public read/write
' properties and the implicit parameterless constructor let XmlSerializer write and rebuild the
' object under the namespace given by XmlType.
Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' A class to store output functions of output unit.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class COutputFunction

        ''' <summary>
        ''' Every field starts as an empty string, not Nothing, so two newly created objects compare
        ''' equal and Equals can call String.Equals on them without a prior check.
        ''' </summary>
        Private myShift As String = ""
        Private myMailBin As String = ""
        Private myCornerStaple As String = ""
        Private mySideStaple As String = ""
        Private myCenterStaple As String = ""
        ''' <summary>
        ''' The three punch fields are separate values; nothing here links them or stops more than
        ''' one from being set.
        ''' </summary>
        Private myPunch2Point As String = ""
        Private myPunch3Point As String = ""
        Private myPunch4Point As String = ""
        ''' <summary>
        ''' Each fold variant has its own field and is compared separately, so two objects that
        ''' differ only in, say, ZigzagFold are not equal.
        ''' </summary>
        Private myCenterFold As String = ""
        Private myMultiCenterFold As String = ""
        Private myZFold As String = ""
        Private myZigzagFold As String = ""
        Private myLetterFold As String = ""
        Private myMultiLetterFold As String = ""
        Private myDoubleParallelFold As String = ""
        Private myMagazineFolding As String = ""
        Private myGateFold As String = ""
        Private mySaddleStich As String = ""
        Private myPerfectBinding As String = ""
        Private myCoverInsert As String = ""
        ''' <summary>
        ''' This is the last field. Any new one added after it also needs a property, a line in Copy
        ''' and a branch in Equals, or copies will drop it and comparisons will ignore it.
        ''' </summary>
        Private myTrimming As String = ""


        ''' <summary>
        ''' Shift function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Shift() As String
            Get
                ' The getter returns the stored text unchanged; no property in this class trims,
                ' validates or maps its value.
                Return myShift
            End Get
            Set(ByVal value As String)
                ' The setter accepts any string, including Nothing. Equals later calls
                ' String.Equals on this object's own value, so a Nothing stored here makes that
                ' call fail when this object is the one doing the comparing.
                myShift = value
            End Set
        End Property


        ''' <summary>
        ''' Mail bin function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MailBin() As String
            Get
                Return myMailBin
            End Get
            Set(ByVal value As String)
                myMailBin = value
            End Set
        End Property


        ''' <summary>
        ''' Corner staple function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CornerStaple() As String
            Get
                Return myCornerStaple
            End Get
            Set(ByVal value As String)
                ' Setting one staple property leaves the others as they were; each function is
                ' recorded on its own.
                myCornerStaple = value
            End Set
        End Property


        ''' <summary>
        ''' Side staple function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SideStaple() As String
            Get
                Return mySideStaple
            End Get
            Set(ByVal value As String)
                mySideStaple = value
            End Set
        End Property


        ''' <summary>
        ''' Center staple function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CenterStaple() As String
            Get
                Return myCenterStaple
            End Get
            Set(ByVal value As String)
                myCenterStaple = value
            End Set
        End Property

        ''' <summary>
        ''' Punch 2 point function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Punch2Point() As String
            Get
                Return myPunch2Point
            End Get
            Set(ByVal value As String)
                ' Assignment replaces the field's reference. Because strings are immutable, a copy
                ' made earlier by Copy keeps its old value.
                myPunch2Point = value
            End Set
        End Property


        ''' <summary>
        ''' Punch 3 point function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Punch3Point() As String
            Get
                Return myPunch3Point
            End Get
            Set(ByVal value As String)
                myPunch3Point = value
            End Set
        End Property


        ''' <summary>
        ''' Punch 4 point function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Punch4Point() As String
            Get
                Return myPunch4Point
            End Get
            Set(ByVal value As String)
                myPunch4Point = value
            End Set
        End Property


        ''' <summary>
        ''' Centerfold function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CenterFold() As String
            Get
                ' XmlSerializer uses this getter when writing and the setter when reading back, so
                ' the value round-trips as plain text.
                Return myCenterFold
            End Get
            Set(ByVal value As String)
                myCenterFold = value
            End Set
        End Property


        ''' <summary>
        ''' Multi center fold function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MultiCenterFold() As String
            Get
                Return myMultiCenterFold
            End Get
            Set(ByVal value As String)
                myMultiCenterFold = value
            End Set
        End Property


        ''' <summary>
        ''' Z fold function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ZFold() As String
            Get
                ' An empty string is the value a new object carries until this is set, and Equals
                ' treats it like any other text.
                Return myZFold
            End Get
            Set(ByVal value As String)
                myZFold = value
            End Set
        End Property


        ''' <summary>
        ''' Zigzag fold function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ZigzagFold() As String
            Get
                Return myZigzagFold
            End Get
            Set(ByVal value As String)
                myZigzagFold = value
            End Set
        End Property


        ''' <summary>
        ''' Letter fold function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LetterFold() As String
            Get
                Return myLetterFold
            End Get
            Set(ByVal value As String)
                myLetterFold = value
            End Set
        End Property


        ''' <summary>
        ''' Multi letter fold  function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MultiLetterFold() As String
            Get
                Return myMultiLetterFold
            End Get
            Set(ByVal value As String)
                myMultiLetterFold = value
            End Set
        End Property


        ''' <summary>
        ''' Double parallel fold function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DoubleParallelFold() As String
            Get
                Return myDoubleParallelFold
            End Get
            Set(ByVal value As String)
                myDoubleParallelFold = value
            End Set
        End Property


        ''' <summary>
        ''' Magazine folding function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MagazineFolding() As String
            Get
                Return myMagazineFolding
            End Get
            Set(ByVal value As String)
                myMagazineFolding = value
            End Set
        End Property


        ''' <summary>
        ''' Gate fold function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GateFold() As String
            Get
                Return myGateFold
            End Get
            Set(ByVal value As String)
                myGateFold = value
            End Set
        End Property


        ''' <summary>
        ''' Saddle stich function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SaddleStich() As String
            Get
                ' As with every property here, XmlSerializer writes this one as an element named
                ' after the property, so renaming it changes the XML it produces and expects.
                Return mySaddleStich
            End Get
            Set(ByVal value As String)
                mySaddleStich = value
            End Set
        End Property


        ''' <summary>
        ''' Perfect binding function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PerfectBinding() As String
            Get
                Return myPerfectBinding
            End Get
            Set(ByVal value As String)
                myPerfectBinding = value
            End Set
        End Property


        ''' <summary>
        ''' Cover insert function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CoverInsert() As String
            Get
                ' CoverInsert is copied and compared like every other value here; none of the
                ' twenty-one is treated specially.
                Return myCoverInsert
            End Get
            Set(ByVal value As String)
                myCoverInsert = value
            End Set
        End Property


        ''' <summary>
        ''' Trimming function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Trimming() As String
            Get
                Return myTrimming
            End Get
            Set(ByVal value As String)
                ' Trimming is the last value checked in Equals, so that check is only reached when
                ' the other twenty already match.
                myTrimming = value
            End Set
        End Property

        ''' <summary>
        ''' A methode copies output unit information to new COutputFunction class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputFunction
            ' Starts from a new instance whose fields are all empty strings, then overwrites every
            ' one of them below.
            Dim objInfo As New COutputFunction

            ' Each of the twenty-one assignments passes the same string reference to the new
            ' object. Strings are immutable, so later changes through either object's setters do
            ' not reach the other.
            With objInfo

                ' The order here matches the field order but does not matter, since no property
                ' depends on another.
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
                ' Trimming is the last assignment. A property left out here would stay an empty
                ' string in the copy and would then make Equals return False against the source.
                .Trimming = Trimming

            End With

            ' COutputUnit.Copy hands this result to its own new instance, so a copied output unit
            ' owns a separate COutputFunction.
            Return objInfo
        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COutputFunction) As Boolean

            ' objInfo must not be Nothing: the With block reads its properties directly, and there
            ' is no check before it.
            With objInfo


                ' Each branch uses String.Equals, which is ordinal and case-sensitive, so "On" and
                ' "on" differ. A Nothing value on objInfo's side just makes that branch return
                ' False.
                If Not Me.Shift.Equals(.Shift) Then
                    ' The first mismatch ends the method and later fields are not read. For
                    ' example, two objects that differ only in Shift return here after one check.
                    Return False
                ElseIf Not Me.MailBin.Equals(.MailBin) Then
                    Return False
                ElseIf Not Me.CornerStaple.Equals(.CornerStaple) Then
                    Return False
                ElseIf Not Me.SideStaple.Equals(.SideStaple) Then
                    Return False
                ElseIf Not Me.CenterStaple.Equals(.CenterStaple) Then
                    Return False
                ElseIf Not Me.Punch2Point.Equals(.Punch2Point) Then
                    Return False
                ElseIf Not Me.Punch3Point.Equals(.Punch3Point) Then
                    Return False
                ElseIf Not Me.Punch4Point.Equals(.Punch4Point) Then
                    Return False
                ElseIf Not Me.CenterFold.Equals(.CenterFold) Then
                    Return False
                ElseIf Not Me.MultiCenterFold.Equals(.MultiCenterFold) Then
                    Return False
                ElseIf Not Me.ZFold.Equals(.ZFold) Then
                    Return False
                ElseIf Not Me.ZigzagFold.Equals(.ZigzagFold) Then
                    Return False
                ElseIf Not Me.LetterFold.Equals(.LetterFold) Then
                    Return False
                ElseIf Not Me.MultiLetterFold.Equals(.MultiLetterFold) Then
                    Return False
                ElseIf Not Me.DoubleParallelFold.Equals(.DoubleParallelFold) Then
                    Return False
                ElseIf Not Me.MagazineFolding.Equals(.MagazineFolding) Then
                    Return False
                ElseIf Not Me.GateFold.Equals(.GateFold) Then
                    Return False
                ElseIf Not Me.SaddleStich.Equals(.SaddleStich) Then
                    Return False
                ElseIf Not Me.PerfectBinding.Equals(.PerfectBinding) Then
                    Return False
                ElseIf Not Me.CoverInsert.Equals(.CoverInsert) Then
                    Return False
                ElseIf Not Me.Trimming.Equals(.Trimming) Then
                    Return False
                End If

            End With

            ' Returns True only when all twenty-one values match. Two fresh objects reach this
            ' line because every field is an empty string in both. COutputUnit.Equals returns this
            ' result after its Name check passes.
            Return True
        End Function


    End Class

End Namespace
