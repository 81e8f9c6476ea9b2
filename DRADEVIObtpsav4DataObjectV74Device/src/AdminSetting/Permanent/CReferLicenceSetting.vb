' Wraps a single CReferLicenceGroupList. The constructor creates the list, Copy duplicates it
' through the list's own Copy, and Equals defers to the list's Equals. The XML attributes on the
' property control how the list's items are written.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CReferLicenceSetting
#Region "Variables"
        Private myReferLicenceGroupList As CReferLicenceGroupList
#End Region
#Region "Constructor"
        Public Sub New()
            myReferLicenceGroupList = New CReferLicenceGroupList()
        End Sub
#End Region
#Region "Methods"
        Public Function Copy() As CReferLicenceSetting
            Dim objInfo As New CReferLicenceSetting()
            objInfo.ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean

            Dim objOther As CReferLicenceSetting = objInfo

            If Not Me.ReferLicenceGroupList.Equals(objOther.ReferLicenceGroupList) Then
                Return False
            End If

            objOther = Nothing
            Return True
        End Function
#End Region

#Region "Properties"

        ''' <summary>
        ''' XmlSerializer writes the list as an element named after the property, with one
        ''' unqualified ReferLicenceGroup element per CReferLicenceGroup item. Changing these names
        ''' breaks reading XML already written in this shape.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal Value As CReferLicenceGroupList)
                myReferLicenceGroupList = Value
            End Set
        End Property
#End Region

    End Class
End Namespace
