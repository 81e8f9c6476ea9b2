' Holds three connection switches, each kept as an "On" or "Off" string, with Boolean XmlIgnore
' wrappers over the same private fields. XML serialization uses the string properties, and code
' uses the Is* properties. The Link_* constants name link modes but are not read or written by any
' member here. Copy and Equals cover the same three strings, so a new switch needs both updated
' along with its wrapper.
Namespace AdminSetting.Network.Parameter
    ''' <summary>Guiソケット、アドレス帳登録用構造体</summary>
    <System.Xml.Serialization.XmlType("AddressLink")> _
    Public Class CAddressLink

#Region "定数の宣言"
        ''' <summary>
        ''' These two values are the only ones the Boolean setters ever store. A string property can
        ''' still be set to anything, and the getters then decide by comparing against "Off" alone.
        ''' </summary>
        Public Const FUNC_STATUS_ON As String = "On"
        Public Const FUNC_STATUS_OFF As String = "Off"
        ''' <summary>以下を全て許可する</summary>
        Public Const Link_AllowAll As String = "AllowAll"
        ''' <summary>NFCのみを許可する</summary>
        Public Const Link_OnlyNfc As String = "OnlyNfc"
        ''' <summary>BluetoothLE方式のみを許可する</summary>
        Public Const Link_OnlyBluetoothLE As String = "OnlyBluetoothLE"
        ''' <summary>NFCとBluetoothLEを許可する</summary>
        Public Const Link_AllowBoth As String = "AllowBoth"
#End Region

#Region "構造体"
        ''' <summary>接続制限 On Off</summary>
        Private myConnectionlimit As String = FUNC_STATUS_OFF
        ''' <summary>NFCを利用させる On Off</summary>
        Private myNfc As String = FUNC_STATUS_OFF
        ''' <summary>BluetoothLEを 許可する On Off</summary>
        Private myBluetoothLe As String = FUNC_STATUS_OFF
#End Region
        ''' <summary>
        ''' Plain pass-through with no validation. A value such as "on" is kept as given and later
        ''' reads as True through IsConnectionlimit, because only the exact "Off" reads as False.
        ''' </summary>
        Public Property Connectionlimit() As String
            Get
                Return myConnectionlimit
            End Get
            Set(ByVal value As String)
                myConnectionlimit = value
            End Set
        End Property

        Public Property Nfc() As String
            Get
                Return myNfc
            End Get
            Set(ByVal value As String)
                myNfc = value
            End Set
        End Property

        Public Property BluetoothLe() As String
            Get
                Return myBluetoothLe
            End Get
            Set(ByVal value As String)
                myBluetoothLe = value
            End Set
        End Property
        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub

        ''' <summary>コピーメソッド</summary>
        ''' <returns></returns>
        Public Function Copy() As CAddressLink
            ' Each of the three strings is assigned into a new instance. Immutable strings mean
            ' the copy and the source cannot influence each other.
            Dim retObj As New CAddressLink

            With retObj
                .Connectionlimit = Me.Connectionlimit
                .Nfc = Me.Nfc
                .BluetoothLe = Me.BluetoothLe
            End With

            Return retObj
        End Function
        ''' <summary>比較メソッド</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同一:true 異なる:False</returns>
        Public Function Equals(ByVal objInfo As CAddressLink) As Boolean

            ' Ordinal, case-sensitive string comparison, stopping at the first difference. objInfo
            ' must not be Nothing, and this instance's strings must not be Nothing, since Equals
            ' is called on them.
            With objInfo
                If Not Me.Connectionlimit.Equals(.Connectionlimit) Then Return False
                If Not Me.Nfc.Equals(.Nfc) Then Return False
                If Not Me.BluetoothLe.Equals(.BluetoothLe) Then Return False
            End With

            Return True
        End Function
        ''' <summary>接続制限 On Off</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsConnectionlimit() As Boolean
            Get
                ' In Visual Basic, comparing a String with Nothing through = also matches the
                ' empty string, so both cases are caught here. The getter then stores "Off" in the
                ' field, changing what Connectionlimit and Equals see afterwards.
                If myConnectionlimit = Nothing OrElse myConnectionlimit.Length = 0 Then
                    myConnectionlimit = FUNC_STATUS_OFF
                End If
                ' The test is for "Off", not for "On". Any other non-empty text reads as True,
                ' e.g. "On", "on" or "Yes".
                If FUNC_STATUS_OFF.Equals(myConnectionlimit) Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical "On" or "Off", so a round trip through the Boolean
                ' normalizes odd text: "Yes" reads True and is stored back as "On".
                If value = True Then
                    myConnectionlimit = FUNC_STATUS_ON
                Else
                    myConnectionlimit = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>NFCを利用させる On Off</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNfc() As Boolean
            Get
                ' Same normalization as IsConnectionlimit: Nothing or "" becomes "Off" in the
                ' field before the test.
                If myNfc = Nothing OrElse myNfc.Length = 0 Then
                    myNfc = FUNC_STATUS_OFF
                End If
                ' False only for the exact text "Off"; every other value reads as enabled.
                If FUNC_STATUS_OFF.Equals(myNfc) Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myNfc = FUNC_STATUS_ON
                Else
                    myNfc = FUNC_STATUS_OFF
                End If
            End Set
        End Property


        ''' <summary>BluetoothLEを 許可する On Off</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsBluetoothLe() As Boolean
            Get
                ' Nothing or "" is stored back as "Off", so reading IsBluetoothLe can change the
                ' value Equals compares.
                If myBluetoothLe = Nothing OrElse myBluetoothLe.Length = 0 Then
                    myBluetoothLe = FUNC_STATUS_OFF
                End If
                ' As with the other two switches, only an exact "Off" reads as False.
                If FUNC_STATUS_OFF.Equals(myBluetoothLe) Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myBluetoothLe = FUNC_STATUS_ON
                Else
                    myBluetoothLe = FUNC_STATUS_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
