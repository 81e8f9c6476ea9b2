' Wraps a single list of licence reference groups so the list can be copied and compared as a
' unit. Copy delegates to the list's own Copy, and Equals to the list's Equals.
Imports System
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports DataObjects.DataObjectInterface

Namespace AdminSetting.Permanent

    Public Class CReferLicenceSetting
        ''' <summary>
        ''' ReferLicenceグループのリスト
        ''' </summary>
        <XmlArrayItem("ReferLicenceGroup", GetType(Parameter.CReferLicenceGroup), Form:=XmlSchemaForm.Unqualified)> _
        <XmlArray(Form:=XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList As Parameter.CReferLicenceGroupList = New Parameter.CReferLicenceGroupList

#Region "ダウンロード処理"
        Public Function Copy() As CReferLicenceSetting
            Dim objInfo As New CReferLicenceSetting
            With objInfo
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            With objInfo
                If Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
