' Wraps the list of security contexts used for single sign-on service authentication, serialized
' under the type name SingleSignOnService, with Copy and Equals delegating to that list.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' シングルサインオンサービスのデータオブジェクトを表します
	''' </summary>
	<XmlType(TypeName:="SingleSignOnService")> _
	Public Class CSingleSignOnService
		Private mySecurityContextList As CSecurityContextList

		''' <summary>
		''' サービス使用認証方式リストを取得設定します
		''' </summary>
		Public Property SecurityContextList() As CSecurityContextList
			Get
				Return mySecurityContextList
			End Get
			Set(ByVal value As CSecurityContextList)
				mySecurityContextList = value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Starts with an empty list so Copy and Equals can call into it.
			mySecurityContextList = New CSecurityContextList()
		End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>コピーしたオブジェクトを返却します</returns>
		Public Function Copy() As CSingleSignOnService
			Dim objCopy As New CSingleSignOnService

			' The copy gets the result of the list's own Copy, not this instance's reference.
			objCopy.SecurityContextList = SecurityContextList.Copy()

			Return objCopy
		End Function


		''' <summary>
		''' 同一説明メソッド
		''' </summary>
		''' <param name="objInfo">比較対象のデータオブジェクト</param>
		''' <returns>True-同一データオブジェクト</returns>
		Public Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean

			With objInfo
				If SecurityContextList.Equals(.SecurityContextList) = False Then Return False
			End With

			Return True
		End Function
	End Class
End Namespace
