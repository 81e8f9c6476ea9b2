' Holds the card action setting, the card type as text and a CCardAuthAttributeSetting object,
' with constants naming the card type strings. Copy duplicates the two strings and takes the
' attribute object from its own Copy; Equals compares the strings ordinally and then defers to the
' attribute object's Equals. Six read-only Is properties each test CardType against one constant
' and return False for Nothing or empty. They are marked XmlIgnore, so only the underlying text is
' written. The constants are all distinct, so at most one of these properties is True at a time.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' カード認証設定の情報保持クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCardAuthSetting
        ''' <summary>
        ''' カード認証目的設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myCardActionSetting As String = ""
        ''' <summary>
        ''' カード認証カードタイプ設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myCardType As String = ""
        ''' <summary>
        ''' カード認証属性設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myCardAuthAttributeSetting As CCardAuthAttributeSetting = New CCardAuthAttributeSetting


#Region " カードタイプ定数 "
        ''' <summary>felica</summary>
        Public Const CardTypeFelica As String = "Felica"
        ''' <summary>MiFare</summary>
        Public Const CardTypeMifare As String = "Mifare"
        ''' <summary>HID</summary>
        Public Const CardTypeHID As String = "Hid"
        ''' <summary>MifarePID</summary>
        Public Const CardTypeMifarePid As String = "MifarePid"
        ''' <summary>LegicPID</summary>
        Public Const CardTypeLegicPid As String = "LegicPid"
        ''' <summary>SSFC</summary>
        Public Const CardTypeSsfc As String = "Ssfc"
        ''' <summary>F-COF 汎用</summary>
        Public Const CardTypeFcfGeneral As String = "FcfGeneral"
        ''' <summary>F-COF Campus</summary>
        Public Const CardTypeFcfCampus As String = "FcfCampus"
#End Region

        ''' <summary>
        ''' カード認証目的設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardActionSetting() As String
            Get
                Return myCardActionSetting
            End Get
            Set(ByVal value As String)
                myCardActionSetting = value
            End Set
        End Property

        ''' <summary>
        ''' カード認証カードタイプ設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardType() As String
            Get
                Return myCardType
            End Get
            Set(ByVal value As String)
                ' Any text is accepted; nothing here checks it against the constants, so an
                ' unknown type simply makes every Is property False.
                myCardType = value
            End Set
        End Property

        ''' <summary>
        ''' カード認証属性設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardAuthAttributeSetting() As CCardAuthAttributeSetting
            Get
                Return myCardAuthAttributeSetting
            End Get
            Set(ByVal Value As CCardAuthAttributeSetting)
                myCardAuthAttributeSetting = Value
            End Set
        End Property

        Public Function Copy() As CCardAuthSetting
            Dim objCopy As CCardAuthSetting

            objCopy = New CCardAuthSetting

            With objCopy
                .CardActionSetting = Me.CardActionSetting
                .CardType = Me.CardType
                ' The attribute object is replaced by the result of its own Copy rather than
                ' assigned the original reference.
                .CardAuthAttributeSetting = Me.CardAuthAttributeSetting.Copy
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CCardAuthSetting) As Boolean
            With objInfo
                If Not Me.CardActionSetting.Equals(.CardActionSetting) Then Return False
                ' Card type is compared ordinally, so "Hid" and "HID" count as different settings
                ' here.
                If Not Me.CardType.Equals(.CardType) Then Return False
                If Not Me.CardAuthAttributeSetting.Equals(.CardAuthAttributeSetting) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' カードタイプ「HID」かどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsHid() As Boolean
            Get
                ' Nothing and empty are rejected first; the constant is then the receiver of
                ' Equals, so the comparison itself never runs on Nothing.
                If (myCardType Is Nothing) OrElse (myCardType.Length = 0) Then
                    Return False
                ElseIf (CardTypeHID.Equals(myCardType)) Then
                    Return True
                End If
                Return False
            End Get
        End Property
        ''' <summary>
        ''' カードタイプ「MifarePID」かどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsMifarePid() As Boolean
            Get
                ' Same pattern as IsHid against CardTypeMifarePid; a CardType of "Mifare" does not
                ' match, because the comparison covers the whole string.
                If (myCardType Is Nothing) OrElse (myCardType.Length = 0) Then
                    Return False
                ElseIf (CardTypeMifarePid.Equals(myCardType)) Then
                    Return True
                End If
                Return False
            End Get
        End Property
        ''' <summary>
        ''' カードタイプ「LegicPID」かどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsLegicPid() As Boolean
            Get
                ' True only for the exact text "LegicPid".
                If (myCardType Is Nothing) OrElse (myCardType.Length = 0) Then
                    Return False
                ElseIf (CardTypeLegicPid.Equals(myCardType)) Then
                    Return True
                End If
                Return False
            End Get
        End Property
        ''' <summary>
        ''' カードタイプ「SSFC」かどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsSsfc() As Boolean
            Get
                ' True only for the exact text "Ssfc".
                If (myCardType Is Nothing) OrElse (myCardType.Length = 0) Then
                    Return False
                ElseIf (CardTypeSsfc.Equals(myCardType)) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' カードタイプ「F-COF 汎用」かどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsFcfGeneral() As Boolean
            Get
                ' True only for "FcfGeneral": with CardType "FcfCampus" this returns False while
                ' IsFcfCampus returns True.
                If (myCardType Is Nothing) OrElse (myCardType.Length = 0) Then
                    Return False
                ElseIf (CardTypeFcfGeneral.Equals(myCardType)) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' カードタイプ「F-COF Campus」かどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsFcfCampus() As Boolean
            Get
                ' The last of the six checks; CardTypeFelica and CardTypeMifare have no Is
                ' property, so those two types are visible only through CardType.
                If (myCardType Is Nothing) OrElse (myCardType.Length = 0) Then
                    Return False
                ElseIf (CardTypeFcfCampus.Equals(myCardType)) Then
                    Return True
                End If
                Return False
            End Get
        End Property
    End Class
End Namespace
