' Wraps one list of licence-reference groups so it can be serialized, copied and compared as part
' of the permanent admin settings. Copy and Equals both delegate entirely to the list's own Copy
' and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' LicenceSettingクラス
    ''' </summary>
    Public Class CReferLicenceSetting
#Region "ReferLicenceGroup"
        ''' <summary>
        ''' Created eagerly, so a new instance always has a list. Assigning Nothing makes Copy and
        ''' Equals throw NullReferenceException.
        ''' </summary>
        Private myReferLicenceGroupList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroupList
        ''' <summary>
        ''' The list is written as a wrapper element whose children are named "ReferLicenceGroup"
        ''' and serialized as CReferLicenceGroup. Both the wrapper and the items are unqualified, so
        ''' they carry no namespace.
        ''' </summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
        XmlArrayItem(ElementName:="ReferLicenceGroup", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, _
                      Type:=GetType(DataObjectV66.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup))> _
        Public Property ReferLicenceGroupList() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroupList)
                myReferLicenceGroupList = Value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' 内容をコピーする処理
        ''' </summary>
        Public Function Copy() As CReferLicenceSetting
            Dim objInfo As New CReferLicenceSetting

#Region "各クラスにコピーを依頼"
            With objInfo
                .ReferLicenceGroupList = ReferLicenceGroupList.Copy()
            End With
#End Region

            Return objInfo
        End Function

        ''' <summary>
        ''' 2つのオブジェクトを比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>objInfoに値がある場合のみ比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean

#Region "各クラスに比較を依頼"

            With objInfo

                ' The result is whatever the list's Equals returns. objInfo must not be Nothing.
                If ReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False Then
                    Return False
                End If
            End With

#End Region

            Return True
        End Function
    End Class
End Namespace
