' Holds the Bonjour server settings: an enable flag kept as text and a Bonjour name. IsEnable
' exposes the flag as a Boolean and is excluded from XML, so only the string Enable is serialized.
' Copy and Equals work on the two strings.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

#Region "CBonjour (Bonjour)"
    ''' <summary>
    ''' ネットワーク-Protocol(Server)-Bonjour設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="Bonjour")> _
    Public Class CBonjour

        ''' <summary>
        ''' "False" is the default so IsEnable can convert the flag on a new instance. An empty
        ''' string there would not convert.
        ''' </summary>
        Public Sub New()
            '初期表示時の画面のデフォルト仕様
            Me.myEnable = "False"       'Enable/Disable
            Me.myBonjourName = ""   'Bonjour名
        End Sub

        Private myEnable As String   'Bonjour利用可否(Enable/Disable)
        Private myBonjourName As String  'Bonjour名

        ''' <summary>
        ''' Bonjour利用可否(Enable/Disable)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Bonjour名
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BonjourName() As String
            Get
                Return Me.myBonjourName
            End Get
            Set(ByVal value As String)
                Me.myBonjourName = value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBonjour
            Dim cloneInfo As New CBonjour
            With cloneInfo
                .Enable = Me.Enable
                .BonjourName = Me.BonjourName
            End With
            Return cloneInfo
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBonjour) As Boolean
            With objInfo
                ' Case-sensitive: "false" written through Enable and "False" written through
                ' IsEnable compare unequal, although both read back as False.
                If Not (Me.Enable.Equals(.Enable)) Then Return (False)
                If Not (Me.BonjourName.Equals(.BonjourName)) Then Return (False)
            End With
            Return True
        End Function

#Region "Extension"

        ''' <summary>
        ''' Bonjour(True/False)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Enable must hold text that converts to Boolean. "True" or "False" in any letter
                ' case work, while an empty string or "Enable" throws InvalidCastException.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False" through the Boolean-to-String conversion.
                Me.myEnable = value
            End Set
        End Property

#End Region

    End Class
#End Region
End Namespace
