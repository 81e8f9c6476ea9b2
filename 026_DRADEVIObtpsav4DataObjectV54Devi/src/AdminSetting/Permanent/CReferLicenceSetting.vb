' Wraps a single list of licence reference groups so that it can be copied, compared and
' serialized as part of the permanent admin settings.
Namespace AdminSetting.Permanent
  Public Class CReferLicenceSetting
    Sub New()
    End Sub

    Public Function Copy() As CReferLicenceSetting
      Dim obj As New CReferLicenceSetting
      With obj
        .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy()
      End With
      Return obj
    End Function

    ''' <summary>
    ''' The list is written as an unqualified ReferLicenceGroupList element. Each item inside it is
    ''' written as an unqualified ReferLicenceGroup element of type CReferLicenceGroup.
    ''' </summary>
    <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
    Xml.Serialization.XmlArrayItem(ElementName:="ReferLicenceGroup", _
                        Type:=GetType(Parameter.CReferLicenceGroup), Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Property ReferLicenceGroupList As Parameter.CReferLicenceGroupList = New Parameter.CReferLicenceGroupList

    Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
      With objInfo
        If Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False Then Return False
      End With
      Return True
    End Function
  End Class
End Namespace
