' Holds one SNMP community entry as three strings, all written by XmlSerializer: a 0-based index,
' the community name and its access right. The two public constants name the access-right values,
' but the setter stores any text and the default is empty, which matches neither. Copy duplicates
' the three strings. Equals compares them with ordinal, case-sensitive String.Equals in the order
' Index, CommunityName, AccessRight.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' SNMP Community情報を保持するクラス
    ''' </summary>
    <XmlType(TypeName:="Community")> _
    Public Class CCommunity

#Region "Constants"
        ''' <summary>
        ''' SNMP Community アクセス権(書き込み/読み込み)設定
        ''' </summary>
        Public Const AccessRight_ReadWrite As String = "ReadWrite"

        ''' <summary>
        ''' SNMP Community アクセス権(読み込みのみ)設定
        ''' </summary>
        Public Const AccessRight_ReadOnly As String = "ReadOnly"
#End Region

#Region " Property "

        ''' <summary>
        ''' インデックス
        ''' </summary>
        Private myIndex As String = ""
        ''' <summary>
        ''' インデックス(0origin)
        ''' </summary>
        Public Property Index() As String
            Get
                Index = myIndex
            End Get
            Set(ByVal Value As String)
                ' Index is text, so "1" and "01" are different indexes for Equals.
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' SNMP Community文字列設定
        ''' </summary>
        Private myCommunityName As String = ""
        ''' <summary>
        ''' SNMP Community文字列設定
        ''' </summary>
        Public Property CommunityName() As String
            Get
                CommunityName = myCommunityName
            End Get
            Set(ByVal value As String)
                ' The name is held as plain text and compared exactly, so a trailing space makes
                ' two entries unequal.
                myCommunityName = value
            End Set
        End Property

        ''' <summary>
        ''' SNMP Community アクセス権設定
        ''' </summary>
        Private myAccessRight As String = ""
        ''' <summary>
        ''' SNMP Community アクセス権設定
        ''' </summary>
        Public Property AccessRight() As String
            Get
                AccessRight = myAccessRight
            End Get
            Set(ByVal value As String)
                ' Any text is stored; under the case-sensitive comparison in Equals, "readonly"
                ' does not match AccessRight_ReadOnly.
                myAccessRight = value
            End Set
        End Property
#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            '何もしない
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        Public Function Copy() As CCommunity

            ' Strings are immutable, so assigning them gives an independent copy.
            Dim cpyCommunity As New CCommunity
            With cpyCommunity
                .Index = Index
                .CommunityName = CommunityName
                .AccessRight = AccessRight
            End With

            Copy = cpyCommunity

        End Function

        ''' <summary>
        ''' 指定されたクラスの内容と等価であるかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommunity) As Boolean

            ' objInfo must not be Nothing, since reading .Index from it throws.
            With objInfo

                If Index.Equals(.Index) = False Then
                    Return False
                End If

                If CommunityName.Equals(.CommunityName) = False Then
                    Return False
                End If

                If AccessRight.Equals(.AccessRight) = False Then
                    Return False
                End If

            End With

            ' Reached only when all three strings match exactly.
            Return True

        End Function

#End Region

    End Class
End Namespace
