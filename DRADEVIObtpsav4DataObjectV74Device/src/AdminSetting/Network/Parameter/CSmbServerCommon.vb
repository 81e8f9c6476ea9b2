' Holds common SMB server settings for XML settings data: the server switch, the accepted protocol
' set and the message-signing mode, each stored as a string from the class's constants. The
' constructor supplies the values that XmlSerializer keeps for missing elements. Copy duplicates
' the three strings, and Equals compares them in order and stops at the first difference.
' IsSmbServer is left out of XML and gives a Boolean view of the server string, turning an empty
' value into "Off" when read.
Namespace AdminSetting.Network.Parameter
''' -----------------------------------------------------------------------------
''' Class	 : Device.AdminSetting.Network.Parameter.CSmbServerCommon
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' SMB server commonクラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(TypeName:="SmbServerCommon")> _
Public Class CSmbServerCommon
    ''' <summary>SmbProtocolの定義：Smb1、Smb2、Smb3</summary>
    Public Const SmbProtocol_Smb1Smb2Smb3 As String = "Smb1Smb2Smb3"
    ''' <summary>SmbProtocolの定義：Smb2、Smb3</summary>
    Public Const SmbProtocol_Smb2Smb3 As String = "Smb2Smb3"
    ''' <summary>SmbProtocolの定義：Smb2のみ</summary>
    Public Const SmbProtocol_Smb2Only As String = "Smb2Only"

    ''' <summary>
    ''' These are the two values for the server switch. The protocol set and the signing mode have
    ''' their own constant groups.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    ''' <summary>SmbServer</summary>
    Private mySmbServer As String
    ''' <summary>SmbServer</summary>
    Public Property SmbServer() As String
        Get
            Return Me.mySmbServer
        End Get
        Set(ByVal Value As String)
            Me.mySmbServer = Value
        End Set
    End Property
    ''' <summary>SmbProtocol</summary>
    Private mySmbProtocol As String
    ''' <summary>SmbProtocol</summary>
    Public Property SmbProtocol() As String
        Get
            Return Me.mySmbProtocol
        End Get
        Set(ByVal Value As String)
            Me.mySmbProtocol = Value
        End Set
    End Property

    ''' <summary>SmbMsgSigningSetting の定義</summary>
    ''' <remarks>Enable</remarks>
    Public Const SmbMsgSigningSetting_Enable As String = "Enable"
    ''' <summary>SmbMsgSigningSetting の定義</summary>
    ''' <remarks>Disable</remarks>
    Public Const SmbMsgSigningSetting_Disable As String = "Disable"
    ''' <summary>SmbMsgSigningSetting の定義</summary>
    ''' <remarks>Required</remarks>
    Public Const SmbMsgSigningSetting_Required As String = "Required"

    ''' <summary>
    ''' Holds one of the three signing strings, but any text is accepted by the setter.
    ''' </summary>
    Private mySmbMsgSigningSetting As String
    Public Property SmbMsgSigningSetting() As String
        Get
            Return Me.mySmbMsgSigningSetting
        End Get
        Set(ByVal value As String)
            Me.mySmbMsgSigningSetting = value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New()
        ' XmlSerializer constructs through here, so a document missing these elements keeps the
        ' server off, protocol set "Smb1Smb2Smb3" and signing "Disable".
        Me.mySmbServer = COMMON_OFF
        Me.mySmbProtocol = CSmbServerCommon.SmbProtocol_Smb1Smb2Smb3
        Me.mySmbMsgSigningSetting = CSmbServerCommon.SmbMsgSigningSetting_Disable
    End Sub

    ''' <summary>
    ''' インスタンスの複製を作成します
    ''' </summary>
    ''' <returns>複製されたインスタンス</returns>
    ''' <remarks>
    ''' インスタンスの複製を作成します。
    ''' </remarks>
    Public Function Copy() As CSmbServerCommon
        Dim obj As New CSmbServerCommon

        ' Assigning the strings is a full copy, since strings are immutable.
        obj.SmbServer = Me.SmbServer
        obj.SmbProtocol = Me.SmbProtocol
        obj.SmbMsgSigningSetting = Me.SmbMsgSigningSetting

        Return obj
    End Function

    ''' <summary>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </summary>
    ''' <param name="objInfo">このクラスのインスタンス</param>
    ''' <returns>等しい場合：True; 等しくない場合：False</returns>
    ''' <remarks>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </remarks>
    Public Overloads Function Equals(ByVal objInfo As CSmbServerCommon) As Boolean
        With objInfo
            ' objInfo and this instance's three strings must not be Nothing. The comparison is
            ' ordinal and case-sensitive, so "smb2only" is not "Smb2Only".
            If Not Me.SmbServer.Equals(.SmbServer) Then
                Return False
            ElseIf Not Me.SmbProtocol.Equals(.SmbProtocol) Then
                Return False
            ElseIf Not Me.SmbMsgSigningSetting.Equals(.SmbMsgSigningSetting) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' SmbServerの有効／無効を設定する
    ''' </summary>
    ''' <returns>SmbServerの有効／無効</returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsSmbServer() As Boolean
        Get
            ' A Nothing or empty SmbServer is rewritten to "Off" before the test, so a read can
            ' change the serialized value. Only an exact "On" returns True.
            If Me.mySmbServer = Nothing OrElse Me.mySmbServer.Length = 0 Then
                'データが無ければ、デフォルト値の設定
                Me.mySmbServer = CSmbServerCommon.COMMON_OFF
            End If

            If Me.mySmbServer.Equals(CSmbServerCommon.COMMON_ON) = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Only "On" or "Off" is ever written here.
            If Value = True Then
                Me.mySmbServer = CSmbServerCommon.COMMON_ON
            Else
                Me.mySmbServer = CSmbServerCommon.COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' SmbProtocolの有効／無効を設定する
    ''' </summary>
    ''' <returns>SmbProtocolの有効／無効</returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsSmbProtocol() As Boolean
        Get
            If Me.mySmbProtocol = Nothing OrElse Me.mySmbProtocol.Length = 0 Then
                'データが無ければ、デフォルト値の設定
                Me.mySmbProtocol = CSmbServerCommon.COMMON_OFF
            End If

            If Me.mySmbProtocol.Equals(CSmbServerCommon.COMMON_ON) = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                Me.mySmbProtocol = CSmbServerCommon.COMMON_ON
            Else
                Me.mySmbProtocol = CSmbServerCommon.COMMON_OFF
            End If
        End Set
    End Property
End Class
End Namespace
