' Wraps one list of ReferLicenceGroup entries for XML serialization. The constructor creates an
' empty list, and Copy and Equals both hand off to that list's own methods.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    Public Class CReferLicenceSetting
        Private myReferLicenceGroupList As CReferLicenceGroupList

        ''' <summary>
        ''' Serialized as a wrapper element named after the property, with one unqualified
        ''' ReferLicenceGroup element of type CReferLicenceGroup for each entry.
        ''' </summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
        XmlArrayItem(ElementName:="ReferLicenceGroup", _
        Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Type:=GetType(CReferLicenceGroup))> _
        Public Property ReferLicenceGroupList() As CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal value As CReferLicenceGroupList)
                myReferLicenceGroupList = value
            End Set
        End Property

        Public Sub New()
            myReferLicenceGroupList = New CReferLicenceGroupList()
        End Sub
        Public Function Copy() As CReferLicenceSetting
            Dim retObj As New CReferLicenceSetting()
            With retObj
                .ReferLicenceGroupList = ReferLicenceGroupList.Copy()
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' Equal exactly when the two lists' Equals says so; objInfo and both lists must be
        ''' non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            With objInfo

                If Not ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then Return False


            End With
            Return True
        End Function
    End Class
End Namespace
