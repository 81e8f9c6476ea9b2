' Wraps one list of licence groups so it can be serialized, copied and compared as a unit. Copy
' and Equals pass straight through to the list's own Copy and Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    ''' <summary> 機能ライセンス設定の情報を表すクラス </summary>
    ''' <remarks></remarks>
    Public Class CReferLicenceSetting

#Region "Field"
        ''' <summary>機能グループリスト </summary>
        Private myReferLicenceGroupList As New Parameter.CReferLicenceGroupList
#End Region

#Region "Property"
        ''' <summary>グループ（一覧）取得、設定します</summary>
        ''' <value>CReferLicenceGroupList</value>
        ''' <returns>CReferLicenceGroupList</returns>
        ''' <remarks></remarks>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroupList
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroupList)
                ' Replaces the list reference. The XmlArray and XmlArrayItem attributes make
                ' XmlSerializer write the list as a wrapper element whose unqualified children are
                ' named ReferLicenceGroup and typed as CReferLicenceGroup, and read them back the
                ' same way.
                myReferLicenceGroupList = Value
            End Set
            Get
                Return myReferLicenceGroupList
            End Get
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary> コンストラクタ </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region

#Region "Copy,Equals"
        ''' <summary>
        ''' このオブジェクトのコピーを作成します
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReferLicenceSetting
            ' The fresh instance's default list is discarded and replaced by the result of the
            ' list's own Copy.
            Dim objNew As New CReferLicenceSetting
            With objNew
                .ReferLicenceGroupList = ReferLicenceGroupList.Copy
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' obj と現在のオブジェクトが等しいかどうかを確認します。 
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns> 指定された Object が現在の Object と等しい場合は true、それ以外の場合は false </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            ' objInfo and this object's list must not be Nothing. The result is exactly what the
            ' list's own Equals returns.
            With objInfo
                'ReferLicenceGroupList
                If ReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
