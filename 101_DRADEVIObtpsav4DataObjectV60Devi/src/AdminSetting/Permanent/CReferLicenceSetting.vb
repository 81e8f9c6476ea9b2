' Wraps a single list of licence groups so it can be serialized, copied and compared as one
' setting; Copy delegates to the list's Copy, and Equals delegates to the list's Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    Public Class CReferLicenceSetting
        Private myReferLicenceGroupList As New Parameter.CReferLicenceGroupList

        ''' <summary>
        ''' Serializes the list as an array element whose children are named ReferLicenceGroup and
        ''' typed as CReferLicenceGroup, with no namespace qualification on either level.
        ''' </summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         System.Xml.Serialization.XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal Value As Parameter.CReferLicenceGroupList)
                myReferLicenceGroupList = Value
            End Set
        End Property

        Public Function Copy() As CReferLicenceSetting
            Dim objInfo As New CReferLicenceSetting
            With objInfo
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            With objInfo
                If Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
