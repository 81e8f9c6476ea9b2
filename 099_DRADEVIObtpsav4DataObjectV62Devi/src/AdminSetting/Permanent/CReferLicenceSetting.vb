' Wraps the list of reference licence groups so it can be serialized, copied and compared as one
' admin setting. The list is written as an unqualified array element named after the property, and
' each entry is written as an unqualified ReferLicenceGroup element of type CReferLicenceGroup.
' Copy and Equals both delegate to the list's own Copy and Equals.
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent
	''' <summary>
	''' クラス		：CReferLicenceSetting
	''' </summary>
	Public Class CReferLicenceSetting

#Region "定数定義"
#End Region

#Region "Private変数定義"

		''' <summary>参照ライセンスグループリスト</summary>
		<XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Permanent.Parameter.CReferLicenceGroup), _
		 Form:=XmlSchemaForm.Unqualified), _
		 XmlArray(Form:=XmlSchemaForm.Unqualified)> _
		Public Property ReferLicenceGroupList() As Permanent.Parameter.CReferLicenceGroupList
			Get
				Return myReferLicenceGroupList
			End Get
			Set(ByVal Value As Permanent.Parameter.CReferLicenceGroupList)
				myReferLicenceGroupList = Value
			End Set
		End Property
		Private myReferLicenceGroupList As New Permanent.Parameter.CReferLicenceGroupList

#End Region

#Region "コンストラクタ"
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		Public Sub New()
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' コピーメソッド
		''' </summary>
		Public Function Copy() As CReferLicenceSetting
			Dim dest As New CReferLicenceSetting
			With dest
				' The list is replaced by the result of its own Copy rather than shared with Me.
				.ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
			End With
			Return dest
		End Function
#End Region

#Region "Equalsメソッド"
		''' <summary>
		''' 値の比較を行う
		''' </summary>
		''' <param name="objInfo">比較対象のオブジェクト</param>
		''' <returns>True:一致、False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
			With objInfo
				' Throws if objInfo is Nothing; because there is only one member, the result is
				' exactly the outcome of the list comparison.
				If Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False Then Return False
			End With
			Return True
		End Function
#End Region

#Region "個々のコンポーネント"
#End Region

	End Class

End Namespace
