Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Finishing settings: offset, sort, face, staple, punch, folding and binding. Unlike several
    ''' sibling classes it has no SetDefault. Its defaults come only from the field initializers.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Finishing")> _
    Public Class CFinishing
        Private myOffset As String = ""
        Private myCrossSort As String = ""
        Private myOffsetBetweenJobs As String = ""
        Private myFace As String = ""
        Private myStaple As New CStaple
        Private myPunch As New CPunch
        Private myFolding As New CFolding
        Private myBindCreate As New CBindCreate

        Public Property Offset() As String
            Get
                Return myOffset
            End Get
            Set(ByVal Value As String)
                myOffset = Value
            End Set
        End Property
        Public Property CrossSort() As String
            Get
                Return myCrossSort
            End Get
            Set(ByVal Value As String)
                myCrossSort = Value
            End Set
        End Property
        Public Property OffsetBetweenJobs() As String
            Get
                Return myOffsetBetweenJobs
            End Get
            Set(ByVal Value As String)
                myOffsetBetweenJobs = Value
            End Set
        End Property
        Public Property Face() As String
            Get
                Return myFace
            End Get
            Set(ByVal Value As String)
                myFace = Value
            End Set
        End Property
        Public Property Staple() As CStaple
            Get
                Return myStaple
            End Get
            Set(ByVal Value As CStaple)
                myStaple = Value
            End Set
        End Property
        Public Property Punch() As CPunch
            Get
                Return myPunch
            End Get
            Set(ByVal Value As CPunch)
                myPunch = Value
            End Set
        End Property
        Public Property Folding() As CFolding
            Get
                Return myFolding
            End Get
            Set(ByVal Value As CFolding)
                myFolding = Value
            End Set
        End Property
        Public Property BindCreate() As CBindCreate
            Get
                Return myBindCreate
            End Get
            Set(ByVal Value As CBindCreate)
                myBindCreate = Value
            End Set
        End Property

        ''' <summary>
        ''' Every nested setting starts as a new instance, so none of the properties is Nothing
        ''' after construction.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>全てのプロパティをコピーする</summary>
        Public Function Copy() As CFinishing
            Dim [myClass] As New CFinishing
            With [myClass]
                .Offset = Offset
                .CrossSort = CrossSort
                .OffsetBetweenJobs = OffsetBetweenJobs
                .Face = Face
                ' Each nested setting goes through its own Copy rather than handing over this
                ' instance's reference.
                .Staple = Staple.Copy
                .Punch = Punch.Copy
                .Folding = Folding.Copy
                .BindCreate = BindCreate.Copy
            End With
            Return [myClass]
        End Function
        ''' <summary>全てのプロパティを比較する（オーバーロード）</summary>
        Public Overloads Function Equals(ByVal objInfo As CFinishing) As Boolean
            ' Stops at the first mismatch. Passing Nothing throws NullReferenceException.
            Dim obj As CFinishing = objInfo

            ' Text is compared ordinally and case-sensitively. Unlike CFaxSendMode, no value is
            ' normalised through CBool first.
            If Offset.Equals(obj.Offset) = False Then Return False
            If CrossSort.Equals(obj.CrossSort) = False Then Return False
            If OffsetBetweenJobs.Equals(obj.OffsetBetweenJobs) = False Then Return False
            If Face.Equals(obj.Face) = False Then Return False
            ' Nested settings are compared through their own Equals.
            If Staple.Equals(obj.Staple) = False Then Return False
            If Punch.Equals(obj.Punch) = False Then Return False
            If Folding.Equals(obj.Folding) = False Then Return False
            If BindCreate.Equals(obj.BindCreate) = False Then Return False

            Return True
        End Function
    End Class

End Namespace
