' Holds WINS settings for serialization as two flags kept as Boolean text, plus a list of WINS
' servers. Copy deep-copies the server list through CWinsServerList.Copy. Equals compares the flag
' strings and then the lists element by element. IsEnable and IsAutoObtainSetting convert between
' the stored text and Boolean.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace AdminSetting.Network.Parameter
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CWins

        ''' <summary>
        ''' Enableを保持するプロパティ
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' AutoObtainSettingを保持するプロパティ
        ''' </summary>
        Private myAutoObtainSetting As String = CType(False, String)
        Public Property AutoObtainSetting() As String
            Get
                Return myAutoObtainSetting
            End Get
            Set(ByVal Value As String)
                myAutoObtainSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' WinsServerListを保持するプロパティ
        ''' </summary>
        Private myWinsServerList As CWinsServerList = New CWinsServerList()
        Public Property WinsServerList() As CWinsServerList
            Get
                Return myWinsServerList
            End Get
            Set(ByVal Value As CWinsServerList)
                myWinsServerList = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトのコピーを返すメソッドです
        ''' </summary>
        ''' <returns>CWins</returns>
        Public Function Copy() As CWins

            Dim v As CWins = New CWins()
            With v
                .Enable = Enable
                .AutoObtainSetting = AutoObtainSetting
                ' The list's own Copy duplicates each CWinsServer, so editing servers in the copy
                ' leaves this instance's servers untouched.
                .WinsServerList = WinsServerList.Copy()
            End With
            Return v

        End Function

        ''' <summary>
        ''' オブジェクトに含まれる値をもとに等価性を調査するメソッドです
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CWins) As Boolean

            With objInfo
                ' Compares raw text ordinally, so "True" and "true" are unequal here although
                ' IsEnable reads both as True. objInfo and these fields must not be Nothing.
                If Not (Me.Enable.Equals(.Enable)) Then Return False 'Enable設定
                If Not (Me.AutoObtainSetting.Equals(.AutoObtainSetting)) Then Return False 'WINSサーバーの自動取得有無
                ' Delegates to CWinsServerList.Equals, which also requires the same server order.
                If Not (Me.WinsServerList.Equals(.WinsServerList)) Then Return False 'WINSサーバーリスト
            End With

            Return True

        End Function

        ''' <summary>
        ''' WINSの有効/無効を設定、取得します
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' VB's string-to-Boolean conversion accepts "True"/"False" in any case and numeric
                ' text (nonzero is True). Any other text, including "", throws
                ' InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", the same form as the field defaults.
                myEnable = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' WINSサーバーの自動取得有無を設定、取得します
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsAutoObtainSetting() As Boolean
            Get
                Return CType(myAutoObtainSetting, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myAutoObtainSetting = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' The value is only declared here; neither this class nor CWinsServerList limits the list
        ''' to this count.
        ''' </summary>
        Public Const WinsServerList_MAX As Integer = 2

    End Class
End Namespace
