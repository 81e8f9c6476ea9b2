' Wraps a single list of reference licence groups for the permanent admin settings. The XmlArray
' and XmlArrayItem attributes make the serializer write the list as a ReferLicenceGroupList
' element. Its children are ReferLicenceGroup elements of type CReferLicenceGroup, and both levels
' are written without namespace qualification. Copy and Equals simply delegate to the list's own
' Copy and Equals.
Imports System.Xml.Schema 'FT.0030 ADD on 2015.1.29
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent

    Public Class CReferLicenceSetting

#Region "Item - ReferLicenceGroupList"
        '-- MOD-IN 2015.1.16 (FT.0030) >>>>
        Private myReferLicenceGroupList As New Parameter.CReferLicenceGroupList '-- MOD-IN 2012/12/28

        '-- ADD-IN 2015.1.29 (FT.0030)
        <XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), Form:=XmlSchemaForm.Unqualified),
         XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal Value As Parameter.CReferLicenceGroupList)
                myReferLicenceGroupList = Value
            End Set
        End Property
        '-- MOD-IN 2015.1.16 (FT.0030) <<<<

#End Region

#Region "Methods"

        Public Function Copy() As CReferLicenceSetting

            Dim objNew As New CReferLicenceSetting

            With objNew
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
            End With

            Return objNew

        End Function

        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            With objInfo
                ' Throws rather than returning False if objInfo or this instance's list is
                ' Nothing, since both are dereferenced.
                If Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then
                    Return False
                End If

            End With
            Return True

        End Function

#End Region

    End Class

End Namespace
