' Wraps a single list of Parameter.CReferLicenceGroup entries so that it serializes to XML and can
' be copied and compared like the other setting classes here.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent
    ''' <summary>関連用紙ライセンス設定</summary>
    Public Class CReferLicenceSetting

#Region "メンバ変数"
        ''' <summary>関連用紙グループ</summary>
        Private myReferLicenceGroupList As New Parameter.CReferLicenceGroupList
#End Region

#Region "プロパティ"
        ''' <summary>関連用紙グループ</summary>
        <System.Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        <System.Xml.Serialization.XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList As Parameter.CReferLicenceGroupList
            Get
                ' The attributes make the serializer write the list as an unqualified wrapper
                ' element whose items are unqualified ReferLicenceGroup elements of type
                ' CReferLicenceGroup.
                Return myReferLicenceGroupList
            End Get
            Set(value As Parameter.CReferLicenceGroupList)
                myReferLicenceGroupList = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Copy メソッド"
        ''' <summary>
        ''' The list must be non-Nothing, because its own Copy builds the duplicate.
        ''' </summary>
        Public Function Copy() As CReferLicenceSetting
            Dim objBackup As New CReferLicenceSetting
            objBackup.ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy()
            Return objBackup
        End Function

        ''' <summary>
        ''' The result depends entirely on the list's own Equals, and objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            With objInfo
                If Not ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
