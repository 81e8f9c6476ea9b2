' Holds two single-field string settings, an Active Directory domain name and a ticket reusable
' time, each with a Copy that duplicates the field and an Equals that compares it ordinally.
Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

	''' <summary>
	''' The domain defaults to empty text, so a new object matches another new object under Equals.
	''' </summary>
	<XmlType("ActiveDirectoryInfo")> _
	Public Class CActiveDirectoryInfo

		' ActiveDirectoryDomain
		Private myActiveDirectoryDomain As String = ""

        ''' <summary>ActiveDirectory Domain</summary>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

		''' <summary>
		''' Default Constructor.
		''' </summary>
        Public Sub New()
        End Sub

		''' <summary>
		''' make deep copy
		''' </summary>
        Public Function Copy() As CActiveDirectoryInfo

			Dim retObject As New CActiveDirectoryInfo

			With retObject
				.ActiveDirectoryDomain = myActiveDirectoryDomain
			End With

			Return retObject

        End Function

		''' <summary>
		''' Checks if values of the data object equals with this object's.
		''' </summary>
        Public Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean

			' The domain names are compared with ordinal, case-sensitive String.Equals.
			With objInfo
				If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then
					Return False
				End If

			End With

			Return True

		End Function

	End Class


	''' <summary>
	''' The reusable time is kept as raw text, with no parsing or range check.
	''' </summary>
	<XmlType(TypeName:="ActiveDirectoryTicket")> _
	Public Class CActiveDirectoryTicket

		''' <summary>再利用可能時間を保持する</summary>
		Private myReusableTime As String = ""

		''' <summary>再利用可能時間</summary>
		Public Property ReusableTime() As String
			Get
				Return myReusableTime
			End Get
			Set(ByVal Value As String)
				myReusableTime = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub


		''' <summary>
		''' ディープコピーする
		''' </summary>
		Public Function Copy() As CActiveDirectoryTicket

			Dim retObject As New CActiveDirectoryTicket

			With retObject
				.ReusableTime = Me.ReusableTime
			End With

			Return retObject

		End Function


		''' <summary>
		''' オブジェクト間で一致する値があるか調査する
		''' </summary>
		Public Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean

			' The times are compared as text, so values that mean the same time but are written
			' differently do not match.
			With objInfo
				If Me.ReusableTime.Equals(.ReusableTime) = False Then
					Return False
				End If

			End With

			Return True

		End Function

	End Class

End Namespace
