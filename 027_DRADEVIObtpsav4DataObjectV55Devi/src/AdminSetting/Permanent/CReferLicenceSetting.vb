' Wraps a list of reference-permission groups so that it serializes as an XML array of unqualified
' ReferLicenceGroup elements. Copy and Equals pass straight to the list's own Copy and Equals, so
' their depth and ordering rules are those of that list type.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 参照権限設定用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CReferLicenceSetting

        ''' <summary>
        ''' The list is created at construction so that Copy and Equals, which call into it without
        ''' a check, work on a new instance. Setting the property to Nothing makes both throw.
        ''' </summary>
        Private myReferLicenceGroupList As New CReferLicenceGroupList

        ''' <summary>
        ''' 参照権限設定用オジェクト
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Do Nothing
        End Sub
        ''' <summary>
        ''' グループリスト[Property]
        ''' </summary>
        ''' <remarks></remarks>
        <XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
        XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal Value As CReferLicenceGroupList)
                myReferLicenceGroupList = Value
            End Set
        End Property
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>CReferLicenceSettingのコピーオブジェクト</returns>
        ''' <remarks>CReferLicenceSettingのコピーオブジェクトを生成</remarks>
        Public Function Copy() As CReferLicenceSetting
            Dim objCopy As New CReferLicenceSetting
            With objCopy
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">CReferLicenceSettingオジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks>CReferLicenceSettingオジェクト同士の内容を比較</remarks>
        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            ' objInfo must not be Nothing. The result is simply the outcome of the list
            ' comparison.
            With objInfo
                ' グループリスト[Property] 
                If Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False Then Return False
            End With
            ' オジェクトに等価の場合、Trueが戻る
            Return True
        End Function
    End Class
End Namespace
