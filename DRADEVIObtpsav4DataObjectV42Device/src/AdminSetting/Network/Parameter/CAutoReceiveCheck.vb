' Holds the automatic receive check as two strings, both written by XmlSerializer: an on/off state
' that starts "On" and a polling interval that starts "15". IsEnable, which the serializer skips,
' maps the state to Boolean: only the exact text "On" reads as True, and setting it writes back
' "On" or "Off". Copy and Equals cover both strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' 受信自動チェックを保持するクラス
    ''' </summary>
    <XmlType(TypeName:="AutoReceiveCheck")> _
     Public Class CAutoReceiveCheck

#Region " Const Values "

        ''' <summary>
        ''' Only this exact text reads as enabled in IsEnable, so "", "True" or any other value
        ''' gives False; the check starts enabled because the field defaults to it.
        ''' </summary>
        Private Const Enable_On As String = "On"
        ''' <summary>
        ''' Written by the IsEnable setter for False; any text other than "On" already reads as off.
        ''' </summary>
        Private Const Enable_Off As String = "Off"

#End Region

#Region " Property "

        ''' <summary>
        ''' 自動受信チェックのON/OFF
        ''' </summary>
        Private myEnable As String = Enable_On
        ''' <summary>
        ''' 自動受信チェックのON/OFF
        ''' </summary>
        Public Property [Enable]() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 受信チェック時間間隔
        ''' </summary>
        Private myPollingInterval As String = "15"
        ''' <summary>
        ''' 受信チェック時間間隔
        ''' </summary>
        Public Property PollingInterval() As String
            Get
                PollingInterval = myPollingInterval
            End Get
            Set(ByVal Value As String)
                ' Kept as text with no range or number check here; Equals compares the text, so
                ' "15" and "015" differ.
                myPollingInterval = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            '何もしない
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        Public Function Copy() As CAutoReceiveCheck

            ' Both members are strings, so assigning them gives an independent copy.
            Dim cpyAutoReceiveCheck As New CAutoReceiveCheck

            With cpyAutoReceiveCheck
                .Enable = Enable
                .PollingInterval = PollingInterval
            End With

            Copy = cpyAutoReceiveCheck

        End Function

        ''' <summary>
        ''' 指定されたクラスの内容と等価であるかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoReceiveCheck) As Boolean

            ' objInfo must not be Nothing, since reading .Enable from it throws; the comparison is
            ' ordinal and case-sensitive, so "on" and "On" differ.
            With objInfo

                If Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If PollingInterval.Equals(.PollingInterval) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

#Region " Properties Using In Sharp "

        ''' <summary>
        ''' 自動受信チェックのON/OFF(True:ON/False:OFF)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An Enable of "True" reads as False here, because only "On" matches.
                If myEnable = Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Setting the flag normalises Enable to "On" or "Off", dropping any other text it
                ' held.
                If Value Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
