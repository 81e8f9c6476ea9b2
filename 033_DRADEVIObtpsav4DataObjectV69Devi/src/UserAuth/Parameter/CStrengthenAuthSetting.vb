' Stores whether a strengthened authentication setting is enabled, as the text "On" or "Off",
' alongside a CDomainSetting and an edit-state flag. IsEnable gives a Boolean view of that text,
' and IsError and IsEdited read the flag. Both EditFlag and IsEnable are XmlIgnore, so only Enable
' and DomainSetting are serialized. After deserialization the flag keeps the constructor's
' NotRegistered. Copy carries the flag over, while Equals leaves it out.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' CStrengthenAuthSettingクラス
    ''' </summary>
    <XmlType(TypeName:="StrengthenAuthSetting")> _
    Public Class CStrengthenAuthSetting
#Region "Field"
        ''' <summary>
        ''' This is the serialized text. IsEnable reads it case-insensitively, while Equals compares
        ''' it exactly.
        ''' </summary>
        Private myEnable As String
        Private myDomainSetting As CDomainSetting
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag

#End Region

#Region "Declare constants"
        ''' <summary>Enableの値:On</summary>
        Public Const FUNC_COMMON_ON As String = "On"
        ''' <summary>Enableの値:Off</summary>
        Public Const FUNC_COMMON_OFF As String = "Off"
#End Region

#Region "Property"
        ''' <summary>
        ''' Enable Property
        ''' </summary>
        Public Property Enable() As String
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
            Get
                Return Me.myEnable
            End Get
        End Property

        ''' <summary>DomainSetting</summary>
        <XmlElement(ElementName:="DomainSetting")> _
        Public Property DomainSetting() As CDomainSetting
            Set(ByVal value As CDomainSetting)
                myDomainSetting = value
            End Set
            Get
                Return myDomainSetting
            End Get
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' 生成処理
        ''' </summary>
        Public Sub New()
            ' The defaults are Off, a fresh domain setting and NotRegistered. Creating the domain
            ' setting here lets Copy and Equals call into it without a Nothing check.
            myEnable = FUNC_COMMON_OFF
            myDomainSetting = New CDomainSetting
            myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub
#End Region

#Region "Public Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CStrengthenAuthSetting
            Dim tmpCStrengthenAuthSetting As New CStrengthenAuthSetting

            With tmpCStrengthenAuthSetting
                .Enable = Me.Enable
                ' DomainSetting is taken through its own Copy rather than assigned.
                .DomainSetting = Me.DomainSetting.Copy
                ' EditFlag is copied even though Equals ignores it, so a clone keeps its edit
                ' state.
                .EditFlag = Me.EditFlag
            End With

            Return tmpCStrengthenAuthSetting
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStrengthenAuthSetting) As Boolean

            With objInfo
                ' Enable is compared ordinally and case-sensitively, so "on" and "On" differ here
                ' even though IsEnable reads both as True.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.DomainSetting.Equals(.DomainSetting) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Enable Property(Boolean)
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' The setter always writes one of the canonical constants, which keeps Equals
                ' consistent for values set this way.
                If value = True Then
                    Me.myEnable = FUNC_COMMON_ON
                Else
                    Me.myEnable = FUNC_COMMON_OFF
                End If

            End Set
            Get
                ' Nothing or empty reads as disabled. Otherwise the match ignores case, so "ON"
                ' and "on" give True and any other text gives False.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Return False
                ElseIf myEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>編集情報</summary>
        <XmlIgnore()> _
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Set(ByVal value As Device.Common.CEnumDefine.EEditFlag)
                Me.myEditFlag = value
            End Set
            Get
                Return Me.myEditFlag
            End Get
        End Property

        ''' <summary>
        ''' エラー項目があるかを返す
        ''' </summary>
        ''' <returns>True = エラーあり/False = エラーなし</returns>
        Public Function IsError() As Boolean
            ' Only the two error states count, so a Modified setting is not an error.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                        Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 設定に変更があるかを返す
        ''' </summary>
        ''' <returns>True = 変更あり/False = 変更なし</returns>
        Public Function IsEdited() As Boolean
            ' Only Modified counts. Appended and Deleted give False here, unlike the server
            ' entry's IsEdited.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region
    End Class
End Namespace
