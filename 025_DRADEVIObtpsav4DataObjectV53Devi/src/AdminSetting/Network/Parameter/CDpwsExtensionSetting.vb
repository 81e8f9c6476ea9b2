' Holds the DPWS extension's enable switch as On/Off text together with a CProxySettingList. Copy
' duplicates both, and Equals compares the proxy list only while the feature is enabled. IsEnable
' is the XML-ignored Boolean view of the stored text.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' 「DPWS拡張機能設定」クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="DpwsExtensionSetting")> _
    Public Class CDpwsExtensionSetting

        ''' <summary>
        ''' The only two values IsEnable writes; any other text in Enable reads as disabled.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
        ''' <summary>
        ''' 有効化（Enable）
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = FUNC_STATUS_OFF
        ''' <summary>
        ''' Enable（プロパティ）（R/W）
        ''' </summary>
        ''' <value>「On」はIsEnable、「Off」
        ''' </value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so that Copy and Equals can call into it. The setter accepts
        ''' Nothing, which those calls would then dereference.
        ''' </summary>
        Private myProxySettingList As CProxySettingList = New CProxySettingList
        ''' <summary>
        ''' ProxySettingList（プロパティ）（R/W）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProxySettingList() As CProxySettingList
            Get
                Return myProxySettingList
            End Get
            Set(ByVal Value As CProxySettingList)
                myProxySettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' 初期化（コンストラクタ）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' インスタンスをコピーする関数（デープコピー）
        ''' </summary>
        ''' <returns>コピー後のインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDpwsExtensionSetting
            Dim objCopyInstance As CDpwsExtensionSetting = New CDpwsExtensionSetting()
            With objCopyInstance
                .Enable = Me.Enable
                ' The copy gets the list returned by CProxySettingList.Copy rather than this
                ' instance's list object.
                .ProxySettingList = Me.ProxySettingList.Copy()
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' インスタンスを比較する関数 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDpwsExtensionSetting) As Boolean
            With objInfo
                ' Enable is compared first as exact text. objInfo and this instance's Enable must
                ' not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                ' When disabled, proxy lists are ignored: two "Off" settings with different lists
                ' are equal. Calling IsEnable here can rewrite an empty Enable on this instance to
                ' "Off".
                If Me.IsEnable Then
                    If Not Me.ProxySettingList.Equals(.ProxySettingList) Then
                        Return False
                    End If
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' プロパティ展開：Enable on/off
        ''' </summary>
        ''' <value>
        ''' true：有効化
        ''' false：無効化
        ''' </value>
        ''' <returns></returns>
        ''' <remarks>Privateは文字列</remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Empty or Nothing text is stored back as "Off", so a read can change the
                ' serialized value.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = FUNC_STATUS_OFF
                End If
                ' Ordinal, case-sensitive test: "on" reads as disabled.
                Return myEnable.Equals(FUNC_STATUS_ON)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
