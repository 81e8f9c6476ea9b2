' Wraps the list of licence reference groups for the permanent admin settings, giving it an XML
' array mapping, a deep Copy and a member-wise Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CReferLicenceSetting

        Private myReferLicenceGroupList As CReferLicenceGroupList


        ''' <summary>
        ''' Starts with an empty list so that Copy and Equals can call it directly.
        ''' </summary>
        Public Sub New()
            myReferLicenceGroupList = New CReferLicenceGroupList
        End Sub


#Region "Refer Licence Group"

        ''' <summary>
        ''' Serializes the list as an unqualified array element whose items are written as
        ''' unqualified ReferLicenceGroup elements of type CReferLicenceGroup.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         System.Xml.Serialization.XmlArrayItemAttribute("ReferLicenceGroup", Type:=GetType(CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal value As CReferLicenceGroupList)
                myReferLicenceGroupList = value
            End Set
        End Property
#End Region


        '''<summary>
        ''' Copy
        ''' </summary>
        ''' <returns>CReferLicenceSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReferLicenceSetting
            Dim info As New CReferLicenceSetting
            With info
                ' Duplicates through the list's own Copy, so the new instance owns a separate
                ' list.
                .ReferLicenceGroupList = myReferLicenceGroupList.Copy
            End With
            Return info
        End Function

        '''<summary>
        ''' Equals
        ''' </summary>
        ''' <returns>True if all values are equal</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean

            ' Delegates entirely to the list's Equals. objInfo must not be Nothing because With
            ' dereferences it.
            With objInfo
                If myReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False Then Return False
            End With
            Return True

        End Function

    End Class

End Namespace
