' Keeps an enable flag, a timeout, a passive mode and a port number as strings, plus a nested
' CFtpClientProxy, for XmlSerializer under the type name FtpClient. IsEnable, left out of the XML,
' converts the flag between Boolean and the text "True"/"False". Copy duplicates the strings and
' takes the proxy from CFtpClientProxy.Copy, and Equals checks the five serialized members in
' order, returning False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="FtpClient")> _
    Public Class CFtpClient

#Region "変数"
        Private myEnable As String
        ''' <summary>
        ''' Created by the constructor; Copy and Equals dereference it, so it must not be Nothing.
        ''' </summary>
        Private myProxy As Parameter.CFtpClientProxy
        Private myTimeOut As String
        Private myPassiveMode As String
        Private myPortNo As String

#End Region

#Region "プロパティ"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property Proxy() As Parameter.CFtpClientProxy
            Get
                Return Me.myProxy
            End Get
            Set(ByVal value As Parameter.CFtpClientProxy)
                Me.myProxy = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        Public Property PassiveMode() As String
            Get
                Return Me.myPassiveMode
            End Get
            Set(ByVal value As String)
                Me.myPassiveMode = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        Public Sub New()
            ' "False" is text the IsEnable getter can convert; TimeOut, PassiveMode and PortNo
            ' start empty.
            Me.myEnable = "False"
            Me.myProxy = New Parameter.CFtpClientProxy
            Me.myTimeOut = ""
            Me.myPassiveMode = ""
            Me.myPortNo = ""
        End Sub
#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CFtpClient
            Dim obj As New CFtpClient
            With obj
                .Enable = Me.Enable
                .Proxy = Me.Proxy.Copy()
                .TimeOut = Me.TimeOut
                .PassiveMode = Me.PassiveMode
                .PortNo = Me.PortNo
            End With
            Return obj
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFtpClient) As Boolean
            ' Ordinal, case-sensitive string matches; objInfo must not be Nothing, and a Nothing
            ' string on Me throws, while Nothing only on objInfo's side makes that member unequal.
            With objInfo
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'Proxy
                If Not Me.Proxy.Equals(.Proxy) Then
                    ' False here comes from CFtpClientProxy's own Equals, which decides what
                    ' matching means for that type.
                    Return False
                End If
                'TimeOut
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                'PassiveMode
                If Not Me.PassiveMode.Equals(.PassiveMode) Then
                    Return False
                End If
                'PortNo
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "追加プロパティ"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view of Enable out of the XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Visual Basic's conversion accepts "True"/"False" in any case or numeric text
                ' like "1"; any other text, "" included, raises InvalidCastException.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False" back into Enable.
                Me.myEnable = value
            End Set
        End Property
#End Region

    End Class
End Namespace
