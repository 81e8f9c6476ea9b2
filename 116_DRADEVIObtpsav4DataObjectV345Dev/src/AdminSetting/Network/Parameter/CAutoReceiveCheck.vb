' Holds the automatic-receive setting: an On/Off enable text that starts as "On" and a polling
' interval text that starts as "15". Copy duplicates both texts, and Equals compares them in
' order. IsEnable maps the enable text to and from a Boolean and is not written to XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType("AutoReceiveCheck")> _
    Public Class CAutoReceiveCheck
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>
        ''' Can refer to the constants declared below because constants are fixed at compile time.
        ''' </summary>
        Private myEnable As String = Enable_On
        Private Const Enable_On As String = "On"
        Private Const Enable_Off As String = "Off"
        ''' <summary>
        ''' 自動的に受信する時間
        ''' </summary>
        Public Property PollingInterval() As String
            Set(ByVal Value As String)
                myPollingInterval = Value
            End Set
            Get
                Return myPollingInterval
            End Get
        End Property
        ''' <summary>
        ''' Kept as text, so nothing here checks that the value is numeric.
        ''' </summary>
        Private myPollingInterval As String = "15"

        Public Sub New()
        End Sub
        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        Public Function Copy() As CAutoReceiveCheck
            Dim objNew As New CAutoReceiveCheck
            With objNew
                .Enable = Me.Enable
                .PollingInterval = Me.PollingInterval
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoReceiveCheck) As Boolean
            ' objInfo must not be Nothing. Comparisons are case-sensitive, so "On" and "on" count
            ' as different.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.PollingInterval.Equals(.PollingInterval) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' XML読み書き用 有効／無効
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, so after any set the text is exactly "On" or
                ' "Off".
                If value Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
            Get
                ' Only the exact text "On" reads as True. "on", "Off" or an empty string all give
                ' False.
                If myEnable = Enable_On Then
                    Return True
                End If
                Return False
            End Get
        End Property

    End Class
End Namespace
