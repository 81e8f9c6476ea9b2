' Defines five XML-serializable settings classes: a watermark, a WebDAV destination, a with-print
' switch, the X/Y parts of a zoom, and the zoom itself. Their values are held mostly as strings.
' All five follow one pattern. The constructor fills in defaults and creates any child object.
' Copy builds a fresh instance through that constructor and then overwrites each field. Equals
' compares field by field with ordinal string comparison and returns False at the first
' difference. CWatermark owns a CPositionAdjust and CZoom owns a CXYZoom; both pass copying and
' comparing of that child to the child's own Copy and Equals. The Boolean views IsProxy, IsSsl,
' IsEnable and IsAutoInfo are excluded from XML and read and write the string field behind them,
' so only the string is serialized.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization


Namespace Address.Parameter

    ''' <summary>
    ''' WaterMark
    ''' </summary>
    <XmlType(TypeName:="Watermark")> _
    Public Class CWatermark

#Region "Members"
        ''' <summary>
        ''' Enable, Type and Density start as empty text from the constructor. No member of this
        ''' class checks or limits what text they hold.
        ''' </summary>
        Private myEnable As String
        Private myType As String
        Private myDensity As String
        ''' <summary>
        ''' The constructor creates this child, so a default instance never has it as Nothing. Copy
        ''' and Equals call into it without a null check, so assigning Nothing through
        ''' PositionAdjust makes both of them throw NullReferenceException.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust
#End Region

#Region "Properties"
        ''' <summary>有効</summary>
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>タイプ</summary>
        Public Property Type() As String
            Set(ByVal value As String)
                myType = value
            End Set
            Get
                Return myType
            End Get
        End Property

        ''' <summary>濃度</summary>
        Public Property Density() As String
            Set(ByVal value As String)
                myDensity = value
            End Set
            Get
                Return myDensity
            End Get
        End Property

        ''' <summary>位置調整</summary>
        Public Property PositionAdjust() As CPositionAdjust
            Set(ByVal value As CPositionAdjust)
                myPositionAdjust = value
            End Set
            Get
                Return myPositionAdjust
            End Get
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
            ' 初期値設定
            myEnable = ""
            myType = ""
            myDensity = ""
            ' クラスの生成
            myPositionAdjust = New CPositionAdjust()
        End Sub

        ''' <summary>
        ''' クラスの内容をコピーして別インスタンスを返します
        ''' </summary>
        ''' <returns>クラスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWatermark
            Dim cpy As CWatermark
            ' New already allocates a CPositionAdjust here, and the With block below replaces it
            ' straight away with the result of Me's PositionAdjust.Copy.
            cpy = New CWatermark

            With cpy
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                ' The child comes from CPositionAdjust.Copy rather than Me's own reference, so the
                ' copy's nested object is whatever that method returns.
                .PositionAdjust = Me.PositionAdjust.Copy
            End With

            Return cpy
        End Function

        ''' <summary>	
        ''' クラスの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:内容が同じ場合/False:内容が異なる場合</returns>
        ''' <remarks>項目が一つでも異なる場合、Falseを返しす</remarks>
        Public Function Equals(ByVal objInfo As CWatermark) As Boolean

            ' objInfo must not be Nothing, because the first member access through the With block
            ' dereferences it. String.Equals is ordinal and case-sensitive, so On and on differ. A
            ' Nothing field on Me throws, while a Nothing field on objInfo against text on Me
            ' yields False.
            With objInfo
                ' Enable
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                ' Type
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                ' Density
                If Me.Density.Equals(.Density) = False Then
                    Return False
                End If

                ' PositionAdjust
                If Me.PositionAdjust.Equals(.PositionAdjust) = False Then
                    Return False
                End If
            End With

            ' Reached only when the four checks above all passed, in the order Enable, Type,
            ' Density, then PositionAdjust.
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' WebDAV設定パラメータ
    ''' </summary>
    <XmlType(TypeName:="WebDavMode")> _
    Public Class CWebDavMode

#Region "Declaration"
        ''' <summary>
        ''' Proxy and Ssl share the same On/Off literal pair. The Boolean views below return True
        ''' only when the stored text equals On; anything else, including Nothing, reads as False.
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"
        Public Const WebDavProxy_OFF As String = "Off"

        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"
#End Region

#Region "Members"
        ''' <summary>
        ''' All seven values are strings. PortNo keeps the port as text such as 80, not as a number,
        ''' and Proxy and Ssl hold the On/Off literals above.
        ''' </summary>
        Private myUser As String
        Private myPassword As String
        Private myFolder As String
        Private myAddress As String
        Private myPortNo As String
        Private myProxy As String
        Private mySsl As String
#End Region

#Region "Properties"
        ''' <summary>ユーザ名</summary>
        Public Property User() As String
            Set(ByVal value As String)
                myUser = value
            End Set
            Get
                Return myUser
            End Get
        End Property

        ''' <summary>パスワード</summary>
        Public Property Password() As String
            Set(ByVal value As String)
                myPassword = value
            End Set
            Get
                Return myPassword
            End Get
        End Property

        ''' <summary>フォルダー</summary>
        Public Property Folder() As String
            Set(ByVal value As String)
                myFolder = value
            End Set
            Get
                Return myFolder
            End Get
        End Property

        ''' <summary>アドレス</summary>
        Public Property Address() As String
            Set(ByVal value As String)
                myAddress = value
            End Set
            Get
                Return myAddress
            End Get
        End Property

        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Set(ByVal value As String)
                myPortNo = value
            End Set
            Get
                Return myPortNo
            End Get
        End Property

        ''' <summary>プロキシ使用</summary>
        Public Property Proxy() As String
            Set(ByVal value As String)
                myProxy = value
            End Set
            Get
                Return myProxy
            End Get
        End Property

        ''' <summary>SSL</summary>
        Public Property Ssl() As String
            Set(ByVal value As String)
                mySsl = value
            End Set
            Get
                Return mySsl
            End Get
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' 初期値セット
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"

            ' These go through the Boolean setters, which store the literal Off in myProxy and
            ' mySsl. A new instance therefore serializes Proxy and Ssl as Off.
            IsProxy = False
            IsSsl = False
        End Sub

        ''' <summary>
        ''' クラスの内容をコピーして別インスタンスを返します
        ''' </summary>
        ''' <returns>クラスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavMode
            Dim cpy As CWebDavMode
            ' Every field is a string and strings are immutable, so copying the references gives a
            ' copy whose values cannot change through the source.
            cpy = New CWebDavMode

            With cpy
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                ' The raw strings are copied rather than IsProxy and IsSsl, so a nonstandard value
                ' such as on survives the copy unchanged instead of being normalised to On or Off.
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' クラスの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:内容が同じ場合/False:内容が異なる場合</returns>
        ''' <remarks>項目が一つでも異なる場合、Falseを返します</remarks>
        Public Function Equals(ByVal objInfo As CWebDavMode) As Boolean

            ' objInfo must not be Nothing, and each field is compared ordinally in the order
            ' shown, stopping at the first mismatch. Proxy and Ssl are compared as text, so Off
            ' and no differ here even though IsProxy reads both as False.
            With objInfo
                ' User
                If Me.User.Equals(.User) = False Then
                    Return False
                End If

                ' Password
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If

                ' Folder
                If Me.Folder.Equals(.Folder) = False Then
                    Return False
                End If

                ' Address
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If

                ' PortNo
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If

                ' Proxy
                If Me.Proxy.Equals(.Proxy) = False Then
                    Return False
                End If

                ' Ssl
                If Me.Ssl.Equals(.Ssl) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Puts this instance back to exactly the values New assigns, field for field, including
        ''' port 80 and Off for Proxy and Ssl.
        ''' </summary>
        Public Sub SetDefault()
            ' 初期値セット
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"

            IsProxy = False
            IsSsl = False
        End Sub

        ''' <summary>
        ''' Excluded from XML, so the serialized form carries only the Proxy string. Setting True
        ''' writes On and setting False writes Off; reading returns True only for text equal to On.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsProxy() As Boolean  ' プロキシ有効
            Get
                If myProxy = WebDavProxy_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal isenable As Boolean)
                If isenable Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same scheme as IsProxy, applied to mySsl with the WebDavSsl constants.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSsl() As Boolean  ' ssl有効
            Get
                If mySsl = WebDavSsl_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal isenable As Boolean)
                If isenable Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Account部分のキーストリングを返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' キーストリングはUser、Password、Folder、Address、PortNo、Proxy、Sslを順に改行で区切ったものになります<br/>
        ''' フォルダー名はパスそのままを格納する
        ''' </remarks>
        Public Function GetKeyString() As String
            ' Reads the fields directly and adds CRLF after every one, the last included. For
            ' example, User u, Password p, Folder /a/b, Address host, PortNo 80, Proxy Off and Ssl
            ' On give u CRLF p CRLF /a/b CRLF host CRLF 80 CRLF Off CRLF On CRLF. A Nothing field
            ' adds no text but still gets its CRLF, so each value keeps its line position.
            Dim AccountKeyString As New System.Text.StringBuilder()

            ' Account部
            AccountKeyString.Append(Me.myUser)
            AccountKeyString.Append(vbCrLf)
            AccountKeyString.Append(Me.myPassword)
            AccountKeyString.Append(vbCrLf)
            AccountKeyString.Append(Me.myFolder)                ' リスト表示用フォルダ名ではなくパスそのまま
            AccountKeyString.Append(vbCrLf)
            AccountKeyString.Append(Me.myAddress)
            AccountKeyString.Append(vbCrLf)
            AccountKeyString.Append(Me.myPortNo)
            AccountKeyString.Append(vbCrLf)
            AccountKeyString.Append(Me.myProxy)
            AccountKeyString.Append(vbCrLf)
            AccountKeyString.Append(Me.mySsl)
            AccountKeyString.Append(vbCrLf)

            Return AccountKeyString.ToString
        End Function
#End Region


    End Class

    ''' <summary>
    ''' with print使用設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="WithPrint")> _
    Public Class CWithPrint
#Region "Declaration"
        ''' <summary>
        ''' These are the only two values that the constructor, SetDefault and the IsEnable setter
        ''' ever write; the Enable property itself accepts any string.
        ''' </summary>
        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"
#End Region

#Region "Member"
        Private myEnable As String           ' on off
#End Region

#Region "Property"
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' 初期値セット
            myEnable = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        ''' クラスの内容をコピーして別インスタンスを返します
        ''' </summary>
        ''' <returns>クラスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWithPrint
            Dim cpy As CWithPrint
            cpy = New CWithPrint

            With cpy
                ' The only field; strings are immutable, so the copy is independent of the source.
                .Enable = Me.Enable
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' クラスの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:内容が同じ場合/False:内容が異なる場合</returns>
        ''' <remarks>項目が一つでも異なる場合、Falseを返す。</remarks>
        Public Function Equals(ByVal objInfo As CWithPrint) As Boolean

            ' objInfo must not be Nothing. Enable is compared as raw text, so On and on count as
            ' different.
            With objInfo
                ' 有効
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Writes the same Off value the constructor sets.
        ''' </summary>
        Public Sub SetDefault()
            ' 初期値セット
            myEnable = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        ''' Excluded from XML so only Enable is serialized. Reading returns True only when Enable
        ''' equals On; setting writes On or Off.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean  '有効かどうか
            Get
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal isenable As Boolean)
                If isenable Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property

#End Region



    End Class

    ''' <summary>
    ''' 倍率属性用XY成分クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="XYZoom")> _
     Public Class CXYZoom

#Region "Members"
        ''' <summary>
        ''' Zoom components kept as text. Both start at 1, and nothing in this class parses them or
        ''' checks their range.
        ''' </summary>
        Private myX As String
        Private myY As String
#End Region

#Region "Properties"
        ''' <summary>X成分</summary>
        Public Property X() As String
            Set(ByVal value As String)
                myX = value
            End Set
            Get
                Return myX
            End Get
        End Property

        ''' <summary>Y成分</summary>
        Public Property Y() As String
            Set(ByVal value As String)
                myY = value
            End Set
            Get
                Return myY
            End Get
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' 初期値セット
            myX = "1"
            myY = "1"
        End Sub

        ''' <summary>
        ''' クラスの内容をコピーして別インスタンスを返します
        ''' </summary>
        ''' <returns>クラスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CXYZoom
            Dim cpy As CXYZoom
            ' New sets both components to 1 first; the assignments below then overwrite them with
            ' Me's values.
            cpy = New CXYZoom

            With cpy
                .X = Me.X
                .Y = Me.Y
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' クラスの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:内容が同じ場合/False:内容が異なる場合</returns>
        ''' <remarks>項目が一つでも異なる場合、Falseを返す。</remarks>
        Public Function Equals(ByVal objInfo As CXYZoom) As Boolean

            ' objInfo must not be Nothing. X and Y are compared as text, so 1 and 1.0 count as
            ' different.
            With objInfo
                ' X
                If Me.X.Equals(.X) = False Then
                    Return False
                End If
                ' Y
                If Me.Y.Equals(.Y) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' Restores the same 1 and 1 the constructor assigns.
        ''' </summary>
        Public Sub SetDefault()
            myX = "1"
            myY = "1"
        End Sub
#End Region

    End Class



    ''' <summary>
    ''' 倍率属性用クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Zoom")> _
    Public Class CZoom

#Region "Members"
        Private myMagType As String
        ''' <summary>
        ''' Holds a Boolean as text. CStr produces True or False, and IsAutoInfo turns it back with
        ''' CBool. The XmlElement attribute serializes it under the element name Auto.
        ''' </summary>
        Private myAutoInfo As String
        ''' <summary>
        ''' Created in New. Copy, Equals and SetDefault all call into it without a null check, so
        ''' assigning Nothing through XYZoom makes them throw.
        ''' </summary>
        Private myXYZoom As CXYZoom
#End Region

#Region "Properties"
        ''' <summary>倍率タイプ</summary>
        Public Property MagType() As String
            Set(ByVal value As String)
                myMagType = value
            End Set
            Get
                Return myMagType
            End Get
        End Property

        ''' <summary>Auto</summary>
        <XmlElement("Auto")> _
        Public Property AutoInfo() As String
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
            Get
                Return myAutoInfo
            End Get
        End Property

        Public Property XYZoom() As CXYZoom
            Set(ByVal value As CXYZoom)
                myXYZoom = value
            End Set
            Get
                Return myXYZoom
            End Get
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' 初期値セット
            myMagType = ""
            ' CStr(False) yields the text False, which is what IsAutoInfo reads back as False.
            myAutoInfo = CStr(False)

            ' XYZoomクラス作成
            myXYZoom = New CXYZoom
        End Sub

        ''' <summary>
        ''' クラスの内容をコピーして別インスタンスを返します
        ''' </summary>
        ''' <returns>クラスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CZoom
            Dim cpy As CZoom
            cpy = New CZoom

            With cpy
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' The child comes from CXYZoom.Copy, a new CXYZoom carrying Me's X and Y, so the
                ' two CZoom objects never share one CXYZoom.
                .XYZoom = Me.XYZoom.Copy
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' クラスの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:内容が同じ場合/False:内容が異なる場合</returns>
        ''' <remarks>項目が一つでも異なる場合、Falseを返す。</remarks>
        Public Function Equals(ByVal objInfo As CZoom) As Boolean

            ' objInfo must not be Nothing. AutoInfo is compared as raw text, so True and true
            ' count as different even though IsAutoInfo reads both as True.
            With objInfo
                ' MagType
                If Me.MagType.Equals(.MagType) = False Then
                    Return False
                End If
                ' AutoInfo
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If
                ' XYZoom
                If Me.XYZoom.Equals(.XYZoom) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Resets the existing CXYZoom in place rather than replacing it. Any other holder of that
        ''' same CXYZoom reference also sees X and Y go back to 1.
        ''' </summary>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = CStr(False)

            ' XYZoom設定
            myXYZoom.SetDefault()
        End Sub

        ''' <summary>
        ''' CBool accepts True or False in any letter case and numeric text such as 1 or 0. Text it
        ''' cannot convert, such as abc, makes the getter throw InvalidCastException. The setter
        ''' always writes True or False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAutoInfo() As Boolean  '有効
            Get
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal isenable As Boolean)
                myAutoInfo = CStr(isenable)
            End Set
        End Property

#End Region

    End Class

End Namespace
