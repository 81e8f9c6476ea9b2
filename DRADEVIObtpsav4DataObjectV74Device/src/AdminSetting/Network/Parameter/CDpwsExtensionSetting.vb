' Stores the DPWS extension setting as an on/off flag, kept as the string "On" or "Off", plus a
' CProxySettingList. Enable carries the raw string for XML serialization, while IsEnable, excluded
' from XML, maps it to and from Boolean. Copy and Equals pass the proxy list through that list's
' own Copy and Equals.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CDpwsExtensionSetting
        Private myEnable As String
        Private myProxySettingList As CProxySettingList

        '****************************************************
        '   ファンクションの設定状態を示す文字列 - 機能別
        '****************************************************
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property ProxySettingList() As CProxySettingList
            Get
                Return myProxySettingList
            End Get
            Set(ByVal Value As CProxySettingList)
                myProxySettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' A new object reads as disabled and holds an empty proxy list, never Nothing, which Copy
        ''' and Equals rely on when they call into the list.
        ''' </summary>
        Public Sub New()
            myEnable = FUNC_STATUS_OFF
            myProxySettingList = New CProxySettingList()
        End Sub
        Public Function Copy() As CDpwsExtensionSetting
            Dim objInfo As New CDpwsExtensionSetting()
            With objInfo
                .Enable = Enable
                ' The list goes through CProxySettingList.Copy instead of the new object taking
                ' the same reference as the source.
                .ProxySettingList = ProxySettingList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks Enable with ordinal String.Equals, then defers to the list's Equals. objInfo and
        ''' this instance's Enable must not be Nothing, or the call throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDpwsExtensionSetting) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If ProxySettingList.Equals(.ProxySettingList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading IsEnable also rewrites a Nothing or empty Enable as "Off" in the field,
                ' so a later read of Enable returns "Off".
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = FUNC_STATUS_OFF
                End If

                ' Only the exact, case-sensitive "On" counts as enabled; "on" or "ON" yield False.
                If myEnable.Equals(FUNC_STATUS_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
