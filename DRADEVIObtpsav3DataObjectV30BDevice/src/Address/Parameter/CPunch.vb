' Holds three text settings for punching (Enable, Hole, Direction) as an XML-serializable type.
' Each value sits in a private field behind a plain property. The constructor starts all three as
' empty strings, Copy builds a new instance value by value, and Equals compares the three in the
' same order, stopping at the first difference.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CPunch

    #Region "属性"

        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Hole
        ''' </summary>
        Private myHole As String
        Public Property Hole() As String
            Get
                Return myHole
            End Get
            Set(ByVal Value As String)
                myHole = Value
            End Set
        End Property

        ''' <summary>
        ''' Direction
        ''' </summary>
        Private myDirection As String
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property

    #End Region

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call String.Equals on this instance's
            ' values; storing Nothing through a setter would make that call fail.
            myEnable = ""
            myHole = ""
            myDirection = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CPunch
            ' All members are strings, which are immutable, so the new instance shares no
            ' changeable state with this one.
            Dim obj As New CPunch
            With obj
                .Enable = Enable
                .Hole = Hole
                .Direction = Direction
            End With
            Copy = obj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>一致ならTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CPunch) As Boolean
            ' objInfo must not be Nothing. Each comparison is ordinal and case-sensitive, so "On"
            ' and "on" count as different.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Hole.Equals(.Hole) Then
                    Return False
                End If
                If Not Direction.Equals(.Direction) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
