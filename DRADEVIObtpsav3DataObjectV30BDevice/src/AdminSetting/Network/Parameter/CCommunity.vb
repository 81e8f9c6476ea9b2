' Holds one community entry as three strings (an index, a name and an access right), each starting
' as an empty string, mapped to XML under the given namespace. Copy produces a separate object
' with the same three values, and Equals compares those values rather than object identity.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CCommunity

        ''' <summary>Index</summary>
        Private myIndex As String = ""
        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>CommunityName</summary>
        Private myCommunityName As String = ""
        ''' <summary>CommunityName</summary>
        Public Property CommunityName() As String
            Get
                Return myCommunityName
            End Get
            Set(ByVal Value As String)
                myCommunityName = Value
            End Set
        End Property

        ''' <summary>AccessRight</summary>
        Private myAccessRight As String = ""
        ''' <summary>AccessRight</summary>
        Public Property AccessRight() As String
            Get
                Return myAccessRight
            End Get
            Set(ByVal Value As String)
                myAccessRight = Value
            End Set
        End Property
        ''' <summary>
        ''' These are the two values the code defines for AccessRight, but the property accepts any
        ''' string, and comparison is exact, so "readonly" would not match AccessRight_ReadOnly.
        ''' </summary>
        Public Const AccessRight_ReadWrite As String = "ReadWrite"
        Public Const AccessRight_ReadOnly As String = "ReadOnly"

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CCommunity
            ' Strings are immutable, so sharing them gives a copy that later edits to this
            ' instance cannot reach.
            Dim odData As New CCommunity
            With odData
                .Index = Me.Index
                .CommunityName = Me.CommunityName
                .AccessRight = Me.AccessRight
            End With
            Return odData
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommunity) As Boolean
            ' objInfo must not be Nothing, since its members are read unchecked. Each
            ' String.Equals is ordinal and case-sensitive, and the first differing field ends the
            ' check: Index "1" against "01" returns False before the name is looked at.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.CommunityName.Equals(.CommunityName) Then Return False
                If Not Me.AccessRight.Equals(.AccessRight) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
