' Holds the licence-reference setting as one list of reference licence groups. Copy builds a new
' instance from the list's own Copy, and Equals returns whatever the list's Equals reports. The
' XML attributes make the serializer write the list as an unqualified array whose items are
' ReferLicenceGroup elements.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
''' <summary>
''' 利用条件参照設定を管理するクラス
''' </summary>
Public Class CReferLicenceSetting
    ''' <summary>
    ''' Starts as an empty list, so a fresh instance can be copied or compared without a null check.
    ''' The setter accepts Nothing, and after that Copy and Equals throw NullReferenceException.
    ''' </summary>
    Private myReferLicenceGroupList As New Parameter.CReferLicenceGroupList
    <XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    <XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), _
                    Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
        Get
            Return myReferLicenceGroupList
        End Get
        Set(ByVal Value As Parameter.CReferLicenceGroupList)
            Me.myReferLicenceGroupList = Value
        End Set
    End Property

    ' -------------------------------------------------
    ' クローン　コピー
    ' -------------------------------------------------
    Public Function Copy() As CReferLicenceSetting
        Dim info As New CReferLicenceSetting

        With info
            .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy()
        End With

        Return info

    End Function


    ' --------------------------------------------------
    ' 比較
    ' --------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) _
    As Boolean

        Dim info As CReferLicenceSetting = objInfo

        If Me.ReferLicenceGroupList.Equals(info.ReferLicenceGroupList) = False Then Return False

        Return True

    End Function


End Class
End Namespace
