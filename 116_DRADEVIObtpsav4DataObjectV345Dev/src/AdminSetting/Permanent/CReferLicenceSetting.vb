' Wraps a single list of licence groups so it can be serialized, copied and compared as one
' setting. New makes a new list, and Copy and Equals hand the work to the list's own Copy and
' Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CReferLicenceSetting
        Private myReferLicenceGroupList As Parameter.CReferLicenceGroupList

        ''' <summary>
        ''' Serializes as a ReferLicenceGroupList element with one ReferLicenceGroup child per item,
        ''' and each child is read back as CReferLicenceGroup. Neither level has a namespace
        ''' qualifier.
        ''' </summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal Value As Parameter.CReferLicenceGroupList)
                Me.myReferLicenceGroupList = Value
            End Set
        End Property
        Public Sub New()
            myReferLicenceGroupList = New Parameter.CReferLicenceGroupList
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReferLicenceSetting
            Dim ret As New CReferLicenceSetting
            With ret
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
            End With
            Return ret
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            With objInfo
                ' With only one member, the result is the list's own Equals result.
                If Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
