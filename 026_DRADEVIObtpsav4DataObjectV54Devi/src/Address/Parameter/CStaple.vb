' Holds three string settings serialized by XmlSerializer under the type name Staple, which is why
' it has a parameterless constructor and public read/write properties. The constructor starts each
' field as an empty string. Copy duplicates the object field by field, and Equals compares the
' three strings in order.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Staple
    ''' </summary>
    <XmlType(TypeName:="Staple")> _
    Public Class CStaple

#Region "フィールド"
        Private myEnable As String
        Private myType As String
        Private myDirection As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Type
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' Direction
        ''' </summary>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All three fields start empty, and there is no SetDefault to restore them.
            myEnable = ""
            myType = ""
            myDirection = ""
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CStaple
            Dim objCopy As New CStaple

            With objCopy
                ' Strings are immutable in .NET, so sharing these references still leaves the copy
                ' independent of the original.
                .Enable = Me.Enable
                .Type = Me.Type
                .Direction = Me.Direction
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStaple) As Boolean
            ' objInfo must not be Nothing, because its properties are read at once. The parameter
            ' is a CStaple rather than Object, so this does not override Object.Equals, and code
            ' that compares through Object still sees reference equality.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "On" against "on" gives False.
                ' Nothing in this instance's field throws, while Nothing in the other instance's
                ' field just gives False.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Direction.Equals(.Direction) = False Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
