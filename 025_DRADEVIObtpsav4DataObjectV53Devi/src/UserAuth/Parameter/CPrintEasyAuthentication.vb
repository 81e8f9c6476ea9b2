' Wraps the PrintEasy authentication settings: an on/off Enable string, a nested
' CPrintEasyAuthServerSetting and an edit flag kept out of XML. IsEnable turns the Enable string
' into a Boolean, and IsError and IsEdited classify the edit flag. Copy duplicates all three
' members and deep-copies the server setting. Equals compares only Enable and the server setting.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' PrintEasyAuthenticationを定義するクラスです
    ''' </summary>
    <XmlType(TypeName:="PrintEasyAuthentication")> _
    Public Class CPrintEasyAuthentication

        ''' <summary>
        ''' PrintEasy
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        ''' <summary>
        ''' 使用するかをStringで表します
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>PrintEasyを使用するかをStringで返します</returns>
        Public Property Enable() As String
            Get
                ' The default "Off" comes from the private constant declared further down the
                ' class, since VB constants can be used before their declaration.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' PrintEasyServerSetting
        ''' </summary>
        Private myServerSetting As New CPrintEasyAuthServerSetting()
        ''' <summary>
        ''' PrintEasyServerSetting
        ''' </summary>
        ''' <value>CPrintEasyAuthServerSetting</value>
        ''' <returns>CPrintEasyAuthServerSetting</returns>
        <XmlElement(ElementName:="ServerSetting")> _
        Public Property ServerSetting() As CPrintEasyAuthServerSetting
            Get
                ' Serialized as the element "ServerSetting"; the getter hands out the live nested
                ' object, not a copy.
                Return myServerSetting
            End Get
            Set(ByVal Value As CPrintEasyAuthServerSetting)
                myServerSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' flag
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' 削除フラグ管理属性
        ''' </summary>
        ''' <value>削除フラグ</value>
        ''' <returns>削除フラグ</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                ' Starts as NotRegistered. Because of XmlIgnore the flag is never written to XML,
                ' so an object read back from XML starts again at NotRegistered.
                Return myEditFlag
            End Get
            Set(ByVal value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>CPrintEasyAuthentication</returns>
        Public Function Copy() As CPrintEasyAuthentication

            Dim CloneObj As New CPrintEasyAuthentication

            CloneObj.Enable = Me.Enable
            ' The server setting is deep-copied through its own Copy, while EditFlag, an enum
            ' value, is copied as is.
            CloneObj.ServerSetting = Me.ServerSetting.Copy
            CloneObj.EditFlag = Me.EditFlag

            Return CloneObj

        End Function

        ''' <summary>
        ''' 等価比較を実行します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:等しい False:それ以外</returns>
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthentication) As Boolean

            With objInfo
                ' EditFlag is not part of the comparison, so two objects that differ only in edit
                ' state are equal. The argument must not be Nothing.
                If Not Enable.Equals(.Enable) Then Return False
                If Not ServerSetting.Equals(.ServerSetting) Then Return False
            End With
            Return True
        End Function

#Region " 定数 "

        ''' <summary>
        ''' 使用時."On"
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' 不使用時."Off"
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

#End Region
#Region " On Off判定系 "

        ''' <summary>
        ''' PrintEasyとして使用するかどうかのフラグ
        ''' </summary>
        ''' <returns>True:使用する, False：使用しない</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty or Nothing Enable is rewritten to "Off" before the test, so reading
                ' IsEnable can change what Enable returns afterward.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                ' The test is case-sensitive, and only "On" yields True.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

#Region " 確認メソッド "

        ''' <summary>
        ''' エラーの分岐
        ''' </summary>
        ''' <returns>Boolean</returns>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate both count as errors and return True; NotRegistered,
            ' Modified and any other value return False.
            Select Case myEditFlag

                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' 編集されているかの分岐
        ''' </summary>
        ''' <returns>Boolean</returns>
        Public Function IsEdited() As Boolean

            ' Only Modified counts as edited, and an error state or the default NotRegistered
            ' returns False, so IsEdited and IsError are never both True.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

    End Class

End Namespace
