' Wraps the list of service-licence groups that limit jobs, so that the list can be serialized,
' copied and compared as one setting. In XML the list is written as an array element whose items
' are named ReferLicenceGroup and typed CReferLicenceGroup, with unqualified names. The list is
' created in the constructor, deep-copied through its own Copy, and compared through its own
' Equals.
Namespace AdminSetting.Permanent
	Public Class CReferLicenceSetting
		''' <summary>サービス利用ライセンス設定JOB制限対象機能</summary>
		Private myReferLicenceGroupList As Parameter.CReferLicenceGroupList

		''' <summary>
		''' サービス利用ライセンス設定情報の取得または設定を行います 
		''' </summary>
		<System.Xml.Serialization.XmlArrayItemAttribute(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		<System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
			Get
				Return Me.myReferLicenceGroupList
			End Get
			Set(ByVal Value As Parameter.CReferLicenceGroupList)
				Me.myReferLicenceGroupList = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' Created here so that Copy and Equals can call the list's methods without a Nothing
			' check.
			myReferLicenceGroupList = New Parameter.CReferLicenceGroupList
		End Sub

		''' <summary>
		''' クローン作成メソッド
		''' </summary>
		Public Function Copy() As CReferLicenceSetting
			Dim objCopy As New CReferLicenceSetting
			objCopy.ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy()
			Return objCopy
		End Function

		''' <summary>
		''' 同値比較メソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>True：一致　False：不一致</returns>
		Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
			' The result depends entirely on the list class's own Equals; objInfo and both lists
			' must be non-Nothing.
			With objInfo
				If Not (Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList)) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
