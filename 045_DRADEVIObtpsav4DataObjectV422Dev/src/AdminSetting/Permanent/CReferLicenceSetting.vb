' Wraps the list of licence reference groups so it can be copied, compared and serialized as one
' setting. Copy and Equals delegate wholly to the list's own Copy and Equals methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	Public Class CReferLicenceSetting
		Private myReferLicenceGroupList As New CReferLicenceGroupList 'V3L20-114

		''' <summary>
		''' Serialized as a wrapper element with unqualified names, with each entry as a child
		''' element named ReferLicenceGroup of type CReferLicenceGroup.
		''' </summary>
		<System.Xml.Serialization.XmlArray( _
			Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
			System.Xml.Serialization.XmlArrayItem( _
				ElementName:="ReferLicenceGroup", _
				Type:=GetType(CReferLicenceGroup), _
				Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property ReferLicenceGroupList() As CReferLicenceGroupList  'V3L20-114
			Get
				Return myReferLicenceGroupList
			End Get
			Set(ByVal value As CReferLicenceGroupList)
				myReferLicenceGroupList = value
			End Set
		End Property

		Public Function Copy() As CReferLicenceSetting
			Dim objInfo As New CReferLicenceSetting
			With objInfo
				.ReferLicenceGroupList = ReferLicenceGroupList.Copy 'V3L20-114
			End With
			Return objInfo
		End Function

		Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
			With objInfo
				If Not ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then Return False 'V3L20-114
			End With
			Return True
		End Function

	End Class
End Namespace
