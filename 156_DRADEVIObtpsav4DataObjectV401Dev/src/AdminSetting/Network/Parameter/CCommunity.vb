' Holds one community entry for XML serialization as three strings: an index, a community name and
' an access right. The two public constants are the access-right texts that
' CCommunityList.GetItemByAccessRight can be asked for, although the AccessRight setter accepts
' any text. Copy and Equals work field by field, and CCommunityList uses them to clone and compare
' whole lists.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="Community")> _
    Public Class CCommunity

#Region "Member"
        ''' <summary>Index</summary>
        Private myIndex As String
        ''' <summary>コミュニティ名</summary>
        Private myCommunityName As String
        ''' <summary>アクセス権</summary>
        Private myAccessRight As String

        '固定値
        Public Const AccessRight_ReadWrite As String = "ReadWrite"
        ''' <summary>
        ''' Callers pass these same constants to GetItemByAccessRight. The match there is exact, so
        ''' stored values must use the same casing.
        ''' </summary>
        Public Const AccessRight_ReadOnly As String = "ReadOnly"

#End Region

#Region "Property"

        ''' <summary>Index</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>コミュニティ名</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommunityName() As String
            Get
                Return myCommunityName
            End Get
            Set(ByVal value As String)
                myCommunityName = value
            End Set
        End Property

        ''' <summary>アクセス権</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AccessRight() As String
            Get
                Return myAccessRight
            End Get
            Set(ByVal value As String)
                myAccessRight = value
            End Set
        End Property
#End Region

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myIndex = ""
            Me.myCommunityName = ""
            ' All fields start as empty strings rather than Nothing, so Equals can call .Equals on
            ' them for a freshly built instance.
            Me.myAccessRight = ""
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommunity
            Dim objNew As New CCommunity

            With objNew
                ' Copying strings is enough for an independent copy because .NET strings are
                ' immutable.
                .Index = Me.Index
                .CommunityName = Me.CommunityName
                .AccessRight = Me.AccessRight

            End With

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCommunity) As Boolean
            With objInfo
                ' Fields are compared in order, ordinally and case-sensitively, and the first
                ' mismatch returns False. objInfo and this instance's fields must be non-Nothing.
                If (Not (Me.Index.Equals(.Index))) Then
                    Return False
                End If
                If (Not (Me.CommunityName.Equals(.CommunityName))) Then
                    Return False
                End If
                If (Not (Me.AccessRight.Equals(.AccessRight))) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
    End Class
End Namespace
