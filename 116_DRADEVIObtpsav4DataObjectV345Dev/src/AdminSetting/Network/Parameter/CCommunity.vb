' Holds one community entry: an index, a community name and an access right text. Two public
' constants give the read-write and read-only access values. All three texts start empty. Copy
' duplicates them into a new instance, and Equals compares them in order, stopping at the first
' difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType("Community")> _
    Public Class CCommunity

        ''' <summary>
        ''' アクセス権 読み書き
        ''' </summary>
        Public Const AccessRight_ReadWrite As String = "ReadWrite"
        ''' <summary>
        ''' アクセス権 読み取りのみ
        ''' </summary>
        Public Const AccessRight_ReadOnly As String = "ReadOnly"

        ''' <summary>
        ''' インデックス
        ''' </summary>
        Public Property Index() As String
            Set(ByVal Value As String)
                myIndex = Value
            End Set
            Get
                Return myIndex
            End Get
        End Property
        Private myIndex As String = ""

        ''' <summary>
        ''' コミュニティ名
        ''' </summary>
        Public Property CommunityName() As String
            Set(ByVal Value As String)
                myCommunityName = Value
            End Set
            Get
                Return myCommunityName
            End Get
        End Property
        Private myCommunityName As String = ""

        ''' <summary>
        ''' アクセス権
        ''' </summary>
        Public Property AccessRight() As String
            Set(ByVal Value As String)
                myAccessRight = Value
            End Set
            Get
                Return myAccessRight
            End Get
        End Property
        ''' <summary>
        ''' Starts empty, so a new entry matches neither access constant until one is assigned. The
        ''' setter accepts any text.
        ''' </summary>
        Private myAccessRight As String = ""

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommunity
            Dim objNew As New CCommunity
            ' Strings cannot change in place, so copying the references yields an independent
            ' entry.
            With objNew
                .Index = Me.Index
                .CommunityName = Me.CommunityName
                .AccessRight = Me.AccessRight
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCommunity) As Boolean
            ' objInfo must not be Nothing. Comparisons are ordinal, so "ReadOnly" and "readonly"
            ' differ.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.CommunityName.Equals(.CommunityName) = False Then
                    Return False
                End If
                If Me.AccessRight.Equals(.AccessRight) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
