' Holds the DPWS extension setting as an on/off flag, kept as the string "On" or "Off", plus a
' CProxySettingList. Enable carries the raw string that XML serialization writes. IsEnable
' converts that string to and from a Boolean and is excluded from the XML. Equals looks at the
' proxy list only while the setting is on.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlTypeAttribute("DpwsExtensionSetting")> _
    Public Class CDpwsExtensionSetting
        ''' <summary>
        ''' Constants can be used before their declaration, so a new instance starts switched off
        ''' and has a newly created proxy list.
        ''' </summary>
        Dim myEnable As String = FUNC_STATUS_OFF          'Enable
        Dim myProxySettingList As New CProxySettingList

        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        '*** メンバープロパティ ***
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property ProxySettingList() As CProxySettingList
            Get
                Return myProxySettingList
            End Get
            Set(ByVal value As CProxySettingList)
                myProxySettingList = value
            End Set
        End Property

        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDpwsExtensionSetting
            Dim objInfo As New CDpwsExtensionSetting
            With objInfo
                .Enable = Me.Enable
                ' The list comes from CProxySettingList.Copy instead of being assigned by
                ' reference to this instance's list.
                .ProxySettingList = Me.ProxySettingList.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDpwsExtensionSetting) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                ' While switched off, the proxy lists are ignored, so two settings that are both
                ' "Off" but have different lists compare equal. When both are "On", the lists must
                ' match too.
                If Me.IsEnable Then
                    If Me.ProxySettingList.Equals(.ProxySettingList) = False Then
                        Return False
                    End If
                End If
            End With
            Return True
        End Function

#Region "有効／無効 変換"
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myEnable) = True Then
                    myEnable = FUNC_STATUS_OFF
                End If
                ' The comparison is ordinal, so "on" in lower case reads as off.
                If myEnable.Equals(FUNC_STATUS_ON) Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myEnable = FUNC_STATUS_ON
                Else
                    'OFF
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
