' Holds one Active Directory domain entry as three strings: Index, Entry and the domain name. The
' constructor fills in defaults, and Copy and Equals work field by field.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
''' <summary>ActiveDirectoryドメイン情報</summary>
<XmlType("ActiveDirectoryDomainInfo")> _
Public Class CActiveDirectoryDomainInfo

	'フィールド定義
	Private myIndex As String								'Index
	Private myEntry As String								'Entry
	Private myActiveDirectoryDomain As String				'Active Directory Domain


	''' <summary>インデックス取得設定</summary>
	Public Property Index() As String
		Get
			Return Me.myIndex
		End Get
		Set(ByVal value As String)
			Me.myIndex = value
		End Set
	End Property

	''' <summary>エントリー取得設定</summary>
	Public Property Entry() As String
		Get
			Return Me.myEntry
		End Get
		Set(ByVal value As String)
			Me.myEntry = value
		End Set
	End Property

	''' <summary>ActiveDirectoryドメイン取得設定</summary>
	Public Property ActiveDirectoryDomain() As String
		Get
			Return Me.myActiveDirectoryDomain
		End Get
		Set(ByVal value As String)
			Me.myActiveDirectoryDomain = value
		End Set
	End Property


    ''' <summary>コンストラグタ</summary>
    Public Sub New()

		' New entries start with Index "1", Entry "False" and an empty domain, so Equals can call
		' String.Equals on every field of a fresh object.
		Me.myIndex = "1"
		Me.myEntry = "False"
		Me.myActiveDirectoryDomain = ""
    End Sub

    ''' <summary>データコピー</summary>
    Public Function Copy() As CActiveDirectoryDomainInfo
        Dim objInfo As New CActiveDirectoryDomainInfo
        With objInfo
            ' All three fields are strings, so the copy matches the source field for field.
            .Index = Me.Index
            .Entry = Me.Entry
            .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
        End With

        Return objInfo
    End Function

    ''' <summary>比較</summary>
    Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
		' objInfo must not be Nothing. Each field is compared with case-sensitive String.Equals,
		' and the first difference returns False.
		With objInfo
			If (Me.Index.Equals(.Index) = False) Then
				Return False
			End If
			If (Me.Entry.Equals(.Entry) = False) Then
                Return False
            End If
			If (Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False) Then
                Return False
            End If
		End With
		Return True
    End Function

End Class    ' end of class CActiveDirectoryDomainInfo
End Namespace
