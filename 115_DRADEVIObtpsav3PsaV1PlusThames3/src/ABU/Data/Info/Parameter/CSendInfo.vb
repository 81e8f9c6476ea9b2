' Holds the settings for every send type in one object and passes each operation on to them.
' CSendInfo creates one settings object per send type. Its SetDefault, Equals, Copy and
' CopyToObject each call the method of the same name on all ten, in the same fixed order. CSipFax
' keeps its SIP fax settings as plain strings. Its constructor fills them with defaults, its Copy
' builds a new instance and fills it through CopyToObject, and IsColor and IsBlack are Boolean
' views over the single ColorAbility string.
Namespace ABU.Data.Info.Parameter
Public Class CSendInfo
    ''' <summary>
    ''' Each of the ten fields is created with New when a CSendInfo is built. All four methods below
    ''' visit them in this same order, so a new send type has to be added to the fields and to each
    ''' method.
    ''' </summary>
    Public EmailToPC As New CEmailToPC               ' トレイルタグに指定されたE-mailアドレスに送信、またはS-MAILにて送信する際の設定内容
    Public G3 As New CG3                             ' G3FAXを送信する際の内容
    Public ScanToServer As New CScanToServer         ' ネットワーク上のフォルダに送信する際の設定内容
    Public ScanToHDD As New CScanToHDD               ' ローカル内(本機、複合機)に送信する際の内容
    Public Scanner As New CScanner                   ' ローカル内(Scanner内)に送信する際の内容
    Public Email As New CEmail                       ' LAN-FAX用に送信するE-mailの設定
    Public LanFax As New CLanFax                     ' LAN-FAX送信の設定内容
    Public IPRelay As New CIPRelay                   ' IPFAXを送信する際の設定内容
    Public PCSMB As New CPCSMB                       ' SMBで送信する際の設定内容
    Public SipFax As New CSipFax                     ' SIPFAXを送信する際の設定内容

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    デフォルト値の設定処理
    '   補足：
    '   備考：
    '   戻値：    なし
    '   機能説明：全ての設定内容にデフォルト値をセットする
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Sub SetDefault()
        ' Resets the existing member objects in place instead of replacing them, so references
        ' already taken to a member see the defaults.
        EmailToPC.SetDefault()
        G3.SetDefault()
        ScanToServer.SetDefault()
        ScanToHDD.SetDefault()
        Scanner.SetDefault()
        Email.SetDefault()
        LanFax.SetDefault()
        IPRelay.SetDefault()
        PCSMB.SetDefault()
        SipFax.SetDefault()
    End Sub

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    等価性を確認する
    '   補足：
    '   備考：
    '   戻値：    Boolean
    '   機能説明：   
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Function Equals(ByVal oSendInfo As CSendInfo) As Boolean
        ' If oSendInfo is Nothing, reading .EmailToPC throws NullReferenceException. Otherwise the
        ' first member that reports a difference returns False, and True comes back only when all
        ' ten members report equal.
        With oSendInfo
            If Not EmailToPC.Equals(.EmailToPC) Then
                Return False
            ElseIf Not G3.Equals(.G3) Then
                Return False
            ElseIf Not ScanToServer.Equals(.ScanToServer) Then
                Return False
            ElseIf Not ScanToHDD.Equals(.ScanToHDD) Then
                Return False
            ElseIf Not Scanner.Equals(.Scanner) Then
                Return False
            ElseIf Not Email.Equals(.Email) Then
                Return False
            ElseIf Not LanFax.Equals(.LanFax) Then
                Return False
            ElseIf Not IPRelay.Equals(.IPRelay) Then
                Return False
            ElseIf Not PCSMB.Equals(.PCSMB) Then
                Return False
            ElseIf Not SipFax.Equals(.SipFax) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    オブジェクト複製する
    '   補足：
    '   備考：
    '   戻値：    CSendInfo
    '   機能説明：
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Function Copy() As CSendInfo
        ' New CSendInfo first builds ten default members, and each one is then replaced by a copy
        ' made by the member's own Copy, so the result holds none of this object's member
        ' references.
        Dim CDest As New CSendInfo
        With CDest
            .EmailToPC = EmailToPC.Copy
            .G3 = G3.Copy
            .ScanToServer = ScanToServer.Copy
            .ScanToHDD = ScanToHDD.Copy
            .Scanner = Scanner.Copy
            .Email = Email.Copy
            .LanFax = LanFax.Copy
            .IPRelay = IPRelay.Copy
            .PCSMB = PCSMB.Copy
            .SipFax = SipFax.Copy
        End With
        Return CDest
    End Function

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    オブジェクトコピーする
    '   補足：
    '   備考：
    '   戻値：    CSendInfo
    '   機能説明：
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Function CopyToObject(ByRef oSendInfo As CSendInfo) As CSendInfo
        ' Writes into the target's existing member objects rather than swapping them, so a caller
        ' holding oSendInfo.G3 or another member sees the new values. The same reference is
        ' returned; ByRef is never reassigned here.
        With oSendInfo
            EmailToPC.CopyToObject(.EmailToPC)
            G3.CopyToObject(.G3)
            ScanToServer.CopyToObject(.ScanToServer)
            ScanToHDD.CopyToObject(.ScanToHDD)
            Scanner.CopyToObject(.Scanner)
            Email.CopyToObject(.Email)
            LanFax.CopyToObject(.LanFax)
            IPRelay.CopyToObject(.IPRelay)
            PCSMB.CopyToObject(.PCSMB)
            SipFax.CopyToObject(.SipFax)
        End With

        Return oSendInfo
    End Function
End Class


Public Class CSipFax
    Public Phone As String                          ' 送信先電話番号
    Public TxSize As String                         ' 送信ファイルサイズ Dim value("A4","A3")
    Public TxQuality As String                      ' 解像度 Dim value("600dpi","400dpi","200dpi","Auto")
    Public EnCoding As String                       ' 圧縮タイプ Dim value("MH","MMR")
    Public PortNumber As String                     ' ポート番号 Dim value("25","110","587")
    ''' <summary>
    ''' ColorAbility is also read and set through IsColor and IsBlack, which recognize only the
    ''' exact strings "Color" and "Black and White".
    ''' </summary>
    Public ColorAbility As String                    ' カラー送信可否 Dim value("Black and White","Color")

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    コンストラクタ
    '   補足：
    '   備考：
    '   戻値：    なし
    '   機能説明：   
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Sub New()
        ' Calling SetDefault here means a new CSipFax never starts with Nothing fields, and Copy
        ' depends on that when it starts from New.
        SetDefault()
    End Sub

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    デフォルト値の設定処理
    '   補足：
    '   備考：
    '   戻値：    なし
    '   機能説明：全てのメンバ変数にデフォルト値をセットするプロパティ
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Sub SetDefault()
        ' Every listed setting starts at the first value in its list (A4, 600dpi, MH, 25, Black
        ' and White), and Phone starts empty.
        Me.Phone = ""
        Me.TxSize = "A4"
        Me.TxQuality = "600dpi"
        Me.EnCoding = "MH"
        Me.PortNumber = "25"
        Me.ColorAbility = "Black and White"
    End Sub

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    等価性を確認する
    '   補足：
    '   備考：
    '   戻値：   Booluan
    '   機能説明：   
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Function Equals(ByVal oSipFax As CSipFax) As Boolean
        ' String.Equals is ordinal and case-sensitive, so "a4" against "A4" returns False. A
        ' Nothing field on the other object gives False, but a Nothing field on this object throws
        ' NullReferenceException.
        With oSipFax
            If Not Phone.Equals(.Phone) Then
                Return False
            ElseIf Not TxSize.Equals(.TxSize) Then
                Return False
            ElseIf Not TxQuality.Equals(.TxQuality) Then
                Return False
            ElseIf Not EnCoding.Equals(.EnCoding) Then
                Return False
            ElseIf Not PortNumber.Equals(.PortNumber) Then
                Return False
            ElseIf Not ColorAbility.Equals(.ColorAbility) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    オブジェクト複製する
    '   補足：
    '   備考：
    '   戻値：    CSipFax
    '   機能説明：   
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Function Copy() As CSipFax
        ' Starts from a default instance and lets CopyToObject overwrite all six fields, so the
        ' clone shares only immutable strings with this object.
        Dim CSipFax As New CSipFax
        Return CopyToObject(CSipFax)
    End Function

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    オブジェクト複製する
    '   補足：
    '   備考：
    '   戻値：   CSipFax
    '   機能説明：   
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Function CopyToObject(ByRef oSipFax As CSipFax) As CSipFax
        ' Overwrites all six fields of the passed object and returns that same object. A Nothing
        ' argument throws at the first assignment.
        With oSipFax
            .Phone = Me.Phone
            .TxSize = Me.TxSize
            .TxQuality = Me.TxQuality
            .EnCoding = Me.EnCoding
            .PortNumber = Me.PortNumber
            .ColorAbility = Me.ColorAbility
        End With
        Return oSipFax
    End Function

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：   カラー送信可否 Dim value("Color")
    '   補足：
    '   備考：
    '   戻値：    Boolean
    '   機能説明：   
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsColor() As Boolean
        Get
            ' Putting the literal first means a Nothing ColorAbility returns False instead of
            ' throwing. Any value other than exactly "Color" also gives False.
            Return "Color".Equals(ColorAbility)
        End Get
        Set(ByVal Value As Boolean)
            ' The setter only ever writes one of the two recognized strings, so after any set,
            ' IsColor and IsBlack are opposites.
            If Value Then
                ColorAbility = "Color"
            Else
                ColorAbility = "Black and White"
            End If
        End Set
    End Property
    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：   白黒可否を返す
    '   補足：
    '   備考：
    '   戻値：    Boolean
    '   機能説明：   
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsBlack() As Boolean
        Get
            ' Not simply Not IsColor: if ColorAbility holds something else, such as "color" or
            ' Nothing, IsColor and IsBlack are both False. XmlIgnore on both keeps serialization
            ' to the one ColorAbility field.
            Return "Black and White".Equals(ColorAbility)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                ColorAbility = "Black and White"
            Else
                ColorAbility = "Color"
            End If
        End Set
    End Property
End Class
End Namespace
