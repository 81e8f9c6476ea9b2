' Wraps the licence-group list of the persistent admin settings so that it serializes as an
' unqualified XML array. Copy and Equals delegate entirely to the list's own Copy and Equals.
Namespace AdminSetting.Permanent
    Public Class CReferLicenceSetting

        Private myReferLicenceGroupList As New Parameter.CReferLicenceGroupList
        ''' <summary>
        ''' The wrapper element is named after the property. Each item is written as a
        ''' ReferLicenceGroup element of type CReferLicenceGroup, with both element levels
        ''' unqualified, so they carry no namespace prefix.
        ''' </summary>
        <Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
            Xml.Serialization.XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
            Get
                Return Me.myReferLicenceGroupList
            End Get
            Set(ByVal value As Parameter.CReferLicenceGroupList)
                Me.myReferLicenceGroupList = value
            End Set
        End Property

        '⑱add↓ zz対応
        Public Function Copy() As CReferLicenceSetting
            ' The result is a new wrapper holding whatever the list's Copy returns.
            Dim obj As New CReferLicenceSetting
            With obj
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
            End With
            Return obj
        End Function
        '⑱add↑ 

        '⑱add↓ zz対応
        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            ' objInfo must not be Nothing. The result is exactly the list's own Equals result.
            With objInfo
                If Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then Return False
            End With
            Return True
        End Function
        '⑱add↑ 
    End Class

End Namespace
