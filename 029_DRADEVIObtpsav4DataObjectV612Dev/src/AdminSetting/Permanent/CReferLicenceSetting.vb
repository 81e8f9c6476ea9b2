' Wraps a single reference licence group list so it can be serialized, copied and compared as one
' unit. The constructor creates the list, and Copy and Equals both hand off to the list's own Copy
' and Equals.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 参照ライセンス設定
    ''' </summary>
    Public Class CReferLicenceSetting
        Private myReferLicenceGroupList As Parameter.CReferLicenceGroupList
        ''' <summary>
        ''' The list is written as a ReferLicenceGroupList element whose children are
        ''' ReferLicenceGroup elements of type CReferLicenceGroup, all unqualified, meaning without
        ''' a namespace prefix.
        ''' </summary>
        <XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
            Get
                Return Me.myReferLicenceGroupList
            End Get
            Set(ByVal value As Parameter.CReferLicenceGroupList)
                Me.myReferLicenceGroupList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myReferLicenceGroupList = New Parameter.CReferLicenceGroupList
        End Sub
        ''' <summary>
        ''' オブジェクトの複製を生成。
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        Public Function Copy() As CReferLicenceSetting
            Dim objNewSetting As New CReferLicenceSetting
            With objNewSetting
                ' Takes the list's own Copy instead of sharing the reference with the source.
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
            End With
            Return objNewSetting
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>True:オブジェクトのデータ内容は等しい / False:オブジェクトのデータ内容は異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            ' Overloads, not Overrides, so it only runs with a CReferLicenceSetting argument;
            ' objInfo and both lists must be non-null.
            With objInfo
                If Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
