' Holds the automatic receive check settings: an Enable flag stored as "On"/"Off" text with "On"
' as its default, and a polling interval stored as text with "15" as its default. IsEnable maps
' the flag to a Boolean outside XML. Copy and Equals cover only the two stored strings.
Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter

    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoReceiveCheck

        ''' <summary>Enable</summary>
        Private myEnable As String = Enable_On
        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Constants are resolved at compile time, so the field initializer above can use Enable_On
        ''' even though it is declared later.
        ''' </summary>
        Private Const Enable_On As String = "On"
        Private Const Enable_Off As String = "Off"

        ''' <summary>PollingInterval</summary>
        Private myPollingInterval As String = "15"
        ''' <summary>PollingInterval</summary>
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal Value As String)
                ' The value is stored as given, with no numeric check, so any text is kept and
                ' serialized.
                myPollingInterval = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CAutoReceiveCheck
            ' Both members are strings, so assigning them gives an independent copy.
            Dim odData As New CAutoReceiveCheck
            With odData
                .Enable = Me.Enable
                .PollingInterval = Me.PollingInterval
            End With
            Return odData
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CAutoReceiveCheck) As Boolean
            ' objInfo must not be Nothing. Comparison is ordinal, so "on" and "On" count as
            ' different.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PollingInterval.Equals(.PollingInterval) Then Return False
            End With
            Return True
        End Function


#Region "削除予定"

        ''' <summary>
        ''' EnableをBoolean型に変換したもの
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "On" reads as True. "Off" and any other text read as False.
                If myEnable = Enable_On Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", so the getter returns exactly the value that was set.
                If Value Then
                    Me.myEnable = Enable_On
                Else
                    Me.myEnable = Enable_Off
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
