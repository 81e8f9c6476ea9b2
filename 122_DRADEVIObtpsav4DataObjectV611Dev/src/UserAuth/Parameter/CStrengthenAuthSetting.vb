' Holds the strengthened account authentication setting: an On/Off enable flag, a domain setting
' object and an edit flag. Enable is serialized as text and wrapped by IsEnable, while EditFlag
' and IsEnable are marked XmlIgnore and never reach XML. Copy copies all three, but Equals
' compares only Enable and DomainSetting. IsError and IsEdited turn the edit flag into Boolean
' answers.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

	''' <summary>
	''' ユーザ認証設定（アカウント強化認証設定）
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="StrengthenAuthSetting")> _
    Public Class CStrengthenAuthSetting
        '----- Public 定数 -----
        ''' <summary> ON </summary>
        Public Const FUNC_COMMON_ON As String = "On"
        ''' <summary> OFF </summary>
        Public Const FUNC_COMMON_OFF As String = "Off"

        '----- Private 変数 -----
        ''' <summary>有効/無効</summary>
        Private myEnable As String
        ''' <summary> ドメイン設定 </summary>
        Private myDomainSetting As Parameter.CDomainSetting
        ''' <summary> 編集フラグ（このインスタンスの編集状態を示すフラグ） </summary>
        Private myEditFlag As CEnumDefine.EEditFlag

        '----- Public プロパティ -----
        ''' <summary>有効/無効</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Equals compares this text case-sensitively while IsEnable ignores case, so "on"
                ' and "On" both read as enabled yet make Equals return False.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' ドメイン設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="DomainSetting")> _
            Public Property DomainSetting() As Parameter.CDomainSetting
            Get
                ' Serialized under the element name DomainSetting; Copy and Equals delegate to
                ' CDomainSetting.
                Return myDomainSetting
            End Get
            Set(ByVal Value As Parameter.CDomainSetting)
                myDomainSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Off and NotRegistered make a new setting disabled, unedited and not in error.
            myEnable = FUNC_COMMON_OFF
            myDomainSetting = New Parameter.CDomainSetting
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピー生成データ</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStrengthenAuthSetting
            Dim objStrengthenAuthSetting As New CStrengthenAuthSetting

            With objStrengthenAuthSetting
                .Enable = Me.Enable()
                .DomainSetting = Me.DomainSetting.Copy
                ' EditFlag is copied even though Equals does not compare it.
                .EditFlag = Me.EditFlag
            End With

            Return objStrengthenAuthSetting
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:同一データ/False以外:同一データでない</returns>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CStrengthenAuthSetting) As Boolean
            With objInfo
                ' objInfo and this Enable must not be Nothing, because Equals is called on them
                ' directly.
                If Not Me.Enable.Equals(.Enable) = True Then Return False
                If Not Me.DomainSetting.Equals(.DomainSetting) Then Return False
            End With

            Return True
        End Function
        ''' <summary>
        ''' 『Instance is enable or not』
        ''' True：enable．/False：disable
        ''' </summary>
        ''' <value>True：enable．/False：disable</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsEnable() As Boolean
            Get
                ' Nothing or an empty string reads as False, and the getter leaves the field
                ' unchanged.
                If Me.myEnable Is Nothing OrElse myEnable.Length = 0 Then Return False
                ' ToUpper on both sides makes "on", "ON" and "On" all count as enabled.
                If Me.myEnable.ToUpper().Equals(FUNC_COMMON_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = FUNC_COMMON_ON
                Else
                    myEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' 編集フラグ（このインスタンスの編集状態を示すフラグ）
        ''' </summary>
        ''' <value>編集状態</value>
        ''' <returns>編集状態</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                ' XmlIgnore keeps EditFlag out of XML, so a deserialized setting starts at
                ' NotRegistered, the value the constructor sets.
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' エラー状態にあるか？
        ''' </summary>
        ''' <returns>True:エラー状態にある/False:エラー状態ではない</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError
                    Return (True)
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function
        ''' <summary>
        ''' 変更済状態にあるか？
        ''' </summary>
        ''' <returns>True:変更済状態である/False:変更済状態ではない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited here; Appended and Deleted return False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function
    End Class
End Namespace
