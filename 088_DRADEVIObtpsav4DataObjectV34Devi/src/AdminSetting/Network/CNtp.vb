' Holds NTP settings as strings for XML serialization: an enable flag kept as "True"/"False" text,
' a server address and a port number. Copy and Equals walk the same three values in the same
' order. IsEnable gives a Boolean view of the flag and is left out of the XML.
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ' DataObjectV34.Device.AdminSetting.Network.CNtp
    ' 説明 : INTP設定
    '       
    ' 備考 : 
    '       
    ' 履歴 : 2009.10.02
    '       
    <XmlType(TypeName:="Ntp")> _
    Public Class CNtp

#Region "<< Define >>"
        ''' <summary>
        ''' The flag defaults to "False" and the address and port start empty, so a fresh object
        ''' compares equal to another fresh one.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        ' サーバーアドレス
        Private myServerAddress As String = ""
        ' ポート番号
        Private myPortNo As String = ""

#End Region

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' The value is stored as given. IsEnable parses it with CBool and throws
                ' InvalidCastException on text that is neither a Boolean literal nor a number.
                myEnable = Value
            End Set
        End Property
        ' サーバーアドレス
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        ' ポート番号
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
#Region "Function"

        ''' <summary>INTP設定情報をコピーします</summary>
        ''' <returns>コピーしたINTP設定情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNtp

            Dim work As New CNtp

            With work
                .Enable = Enable
                .ServerAddress = ServerAddress
                .PortNo = PortNo
            End With

            Return work

        End Function
        ''' <summary>
        ''' INTP設定情報の比較
        ''' </summary>
        ''' <param name="objInfo">比較するINTP設定情報</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CNtp) As Boolean

            ' objInfo and this object's properties must not be Nothing. Comparisons are ordinal,
            ' so "True" and "true" differ here even though IsEnable reads both as True.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                ' サーバーアドレス
                If Not ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If
                ' ポート番号
                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If
            End With

            Return True

        End Function
#End Region

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", the same text as the default.
                myEnable = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
