' Holds the LDAP search setting as an On/Off string, together with a nested server setting and an
' edit state kept only in memory. Enable and ServerSetting are written by XmlSerializer. IsEnable
' and EditFlag are marked XmlIgnore, so the edit state is lost on a serialize round trip, and
' IsEnable is only a Boolean view over the same Enable string. Copy carries all three values, but
' Equals compares only the On/Off string and the server setting. IsError and IsEdited read only
' the edit state.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' 「LDAP検索」 の設定を管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="AuthDataSearch")> _
    Public Class CAuthDataSearch
        ''' <summary>「LDAP検索」の状態を表す変数</summary>
        Private myEnable As String = FUNC_COMMON_OFF
        ''' <summary>「LDAP検索」 の設定を管理するクラス</summary>
        Private myServerSetting As New CAuthDataSearchServerSetting
        ''' <summary>編集状態を表す変数</summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>機能のON設定を表す定数</summary>
        Public Const FUNC_COMMON_ON As String = "On"
        ''' <summary>機能のOFF設定を表す定数</summary>
        Public Const FUNC_COMMON_OFF As String = "Off"
        ''' <summary>
        ''' 「LDAP検索」の状態を表すプロパティ
        ''' </summary>
        ''' <value>「LDAP検索」の状態</value>
        ''' <returns>「LDAP検索」の状態</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                ' Any string is accepted here, including Nothing or text other than On and Off.
                ' IsEnable treats anything but a case-insensitive On as off. Equals calls
                ' Enable.Equals on this side, so Enable must not be Nothing when it runs.
                Me.myEnable = value
            End Set
        End Property
        ''' <comment>
        ''' 「LDAP検索」 の設定を設定または取得します
        '''</comment>
        <System.Xml.Serialization.XmlElement(ElementName:="ServerSetting")> _
        Public Property ServerSetting() As CAuthDataSearchServerSetting
            Get
                Return Me.myServerSetting
            End Get
            Set(ByVal value As CAuthDataSearchServerSetting)
                ' Copy and Equals call members of ServerSetting without a null check, so this must
                ' hold an instance when they run; the field starts with a new one.
                Me.myServerSetting = value
            End Set
        End Property

        ''' <summary>
        ''' クラスのコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスのコピーを作成　						
        ''' </summary>
        ''' <returns>複製したデータオブジェクト						</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthDataSearch
            ' ServerSetting is duplicated through its own Copy instead of sharing the reference.
            ' EditFlag is carried over, so the copy keeps the original's edit state.
            Dim objRtn As New CAuthDataSearch

            With objRtn
                .Enable = Me.Enable
                .ServerSetting = Me.ServerSetting.Copy
                .EditFlag = Me.EditFlag
            End With

            Return objRtn
        End Function
        ''' <summary>
        ''' クラスの値が等しいかどうかを判定　						
        ''' </summary>
        ''' <param name="objInfo">比較する情報						</param>
        ''' <returns>True:等しい　False:等しくない						</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthDataSearch) _
                                    As Boolean
            ' objInfo must not be Nothing, because its members are read without a check. The
            ' string comparison is ordinal and case-sensitive, so On and ON are unequal here even
            ' though IsEnable reads both as True. EditFlag is not compared, so an object and its
            ' copy stay equal when only the edit state changes.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.ServerSetting.Equals(.ServerSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        '''「LDAP検索」設定をONかどうかであり、
        '''使用可能ならtrueに設定しますそれ外の場合false
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Null or empty counts as off before any text comparison, which also keeps ToUpper
                ' from being called on Nothing.
                If String.IsNullOrEmpty(Me.myEnable) Then Return False
                ' Both sides are upper-cased, so on, On and ON all give True, while Off, 1 or Yes
                ' give False.
                If Me.myEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writing through this setter stores exactly On or Off, so afterwards Enable
                ' always holds one of the two constants.
                If value = True Then
                    Me.myEnable = FUNC_COMMON_ON
                Else
                    Me.myEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>編集状態を表すプロパティ</summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property
        ''' <summary>
        ''' 「LDAP検索」設定出荷状態かどうかをチェックする用の関数
        ''' </summary>
        ''' <returns>
        '''  True:E１０エラー状態である
        '''  False:E１０エラー状態ではない
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' Only OnError and OnErrorDuplicate count as errors. Every other flag, including Modified and
            ' NotRegistered, returns False.
            Select Case Me.myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError, DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function
        ''' <summary>
        '''「LDAP検索」設定の状態は編集されたかどうかをチェックする用途の関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited; OnError and OnErrorDuplicate return False here.
            ' IsError and IsEdited are therefore never both True for the same flag.
            Select Case Me.myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function
    End Class
End Namespace
