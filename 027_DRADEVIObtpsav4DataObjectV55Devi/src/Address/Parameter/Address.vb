' Holds the string settings behind several XML elements (UserTrackName, Vertical, Watermark,
' WebDavMode, WithPrint, XYZoom, Zoom), each class mapped to its element name by XmlType so
' XmlSerializer reads and writes its public properties. Every class follows the same cycle: the
' constructor fills defaults, Copy builds a fresh instance and assigns each property, and Equals
' walks the properties and returns False at the first difference. Several classes pair a string
' setting with an XmlIgnore Boolean view that parses or writes that string, so only the text form
' reaches XML. CWatermark and CZoom own a nested object and pass Copy and Equals down to it.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' TrackName要素の要素内容クラス
    ''' </summary>
    <XmlType("UserTrackName")> _
    Public Class CUserTrackName
        ''' <summary>
        ''' Enable設定値のプライベート変数
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' Enable設定値プロパティ
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Enable starts empty here, unlike the "False" and "Off" defaults of CVertical and
            ' CWithPrint, and this class has no Boolean view that would need to parse it.
            myEnable = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CUserTrackName
            ' Copy returns a new instance, so later edits to either object do not reach the other;
            ' because strings are immutable, assigning Enable is enough.
            Dim copyClass As New CUserTrackName
            With copyClass
                .Enable = Enable
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserTrackName) As Boolean
            ' objInfo must not be Nothing, because reading .Enable on it raises
            ' NullReferenceException, and a Nothing Enable on this side fails the same way.
            ' String.Equals compares ordinally, so "on" and "On" differ.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False

                Return True
            End With
        End Function
    End Class

    ''' <summary>
    ''' Vertical要素の要素内容クラス
    ''' </summary>
    <XmlType("Vertical")> _
    Public Class CVertical

        ''' <summary>
        ''' Enable設定値のプライベート変数
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Direction設定値のプライベート変数
        ''' </summary>
        Private myDirection As String
        ''' <summary>
        ''' Value設定値のプライベート変数
        ''' </summary>
        Private myValue As String

        ''' <summary>
        ''' シートの左側に縦書き
        ''' </summary>
        Public Const ComComVerticalDirectionTop As String = "Top"
        ''' <summary>
        ''' シートの右側に縦書き
        ''' </summary>
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

        ''' <summary>
        ''' Enable設定値プロパティ
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Direction設定値プロパティ
        ''' </summary>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                ' Direction is stored exactly as given; nothing here limits it to the Top or
                ' Bottom constants.
                myDirection = value
            End Set
        End Property

        ''' <summary>
        ''' Value設定値プロパティ
        ''' </summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                ' Value is free text; Equals treats it as a number only when both sides pass
                ' IsNumeric.
                myValue = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Enable holds CStr(False), the text "False", so IsEnable can parse it straight after
            ' construction; an empty string here would make CBool throw in IsEnable and in Equals.
            myEnable = CStr(False)
            myDirection = ""
            myValue = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CVertical
            Dim copyClass As New CVertical
            With copyClass
                .Enable = Enable
                .Direction = Direction
                .Value = Value
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CVertical) As Boolean
            With objInfo
                ' Enable is compared through IsEnable, not as text, so "False" and "false" count
                ' as equal, while an Enable that CBool cannot read, such as "", raises
                ' InvalidCastException here.
                If IsEnable.Equals(.IsEnable) = False Then Return False
                ' Direction is compared as exact ordinal text, so it must not be Nothing on this
                ' side.
                If Direction.Equals(.Direction) = False Then Return False
                ' When both Values parse as numbers they are compared by the text of their Double
                ' values: "1.50" and "1.5" both become 1.5 and match. Both IsNumeric calls run
                ' because And does not short-circuit, and parsing follows the current culture.
                If IsNumeric(Value) And IsNumeric(.Value) Then
                    If CDbl(Value).ToString.Equals(CDbl(.Value).ToString) = False Then Return False
                Else
                    ' If either Value is not numeric, the comparison falls back to exact ordinal
                    ' text, so "abc" matches only "abc" and "" matches only "".
                    If Value.Equals(.Value) = False Then Return False
                End If

                Return True
            End With
        End Function

        ''' <summary>
        ''' 初期値展開メソッド
        ''' </summary>
        Public Sub SetDefault()
            ' Restores the same three values as the constructor, in place, so every holder of this
            ' instance sees the reset.
            myEnable = CStr(False)
            myDirection = ""
            myValue = ""
        End Sub

        ''' <summary>
        ''' Enable設定有無プロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case and numeric text, where
                ' nonzero is True; any other text, including "", raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", forms that the getter reads back and that XML stores
                ' through Enable.
                myEnable = CStr(value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Watermark要素の要素内容クラス
    ''' </summary>
    <XmlType("Watermark")> _
    Public Class CWatermark

        ''' <summary>
        ''' Enable設定値のプライベート変数
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Type設定値のプライベート変数
        ''' </summary>
        Private myType As String
        ''' <summary>
        ''' Density設定値のプライベート変数
        ''' </summary>
        Private myDensity As String

        ''' <summary>
        ''' PositionAdjust設定値のプライベート変数
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust

        ''' <summary>
        ''' Enable設定値プロパティ
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Type設定値プロパティ
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' Density設定値プロパティ
        ''' </summary>
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property

        ''' <summary>
        ''' PositionAdjust設定値プロパティ
        ''' </summary>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                ' The setter accepts any value, including Nothing, and Copy and Equals both call
                ' into whatever object is stored here.
                myPositionAdjust = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All three strings start empty and the position adjustment starts as a new
            ' CPositionAdjust, so Copy and Equals can call into it without a Nothing check.
            myEnable = ""
            myType = ""
            myDensity = ""
            myPositionAdjust = New CPositionAdjust
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CWatermark
            Dim copyClass As New CWatermark
            With copyClass
                .Enable = Enable
                .Type = Type
                .Density = Density
                ' PositionAdjust is duplicated through its own Copy rather than shared, so the
                ' copy owns a separate object; a Nothing PositionAdjust raises
                ' NullReferenceException here.
                .PositionAdjust = PositionAdjust.Copy()
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWatermark) As Boolean
            With objInfo
                ' Enable, Type and Density are compared as exact ordinal text, and this side's
                ' strings must not be Nothing.
                If Enable.Equals(.Enable) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If Density.Equals(.Density) = False Then Return False
                ' The nested position adjustment settles the rest through its own Equals, which is
                ' reached only when the three strings all match.
                If PositionAdjust.Equals(.PositionAdjust) = False Then Return False

                Return True
            End With
        End Function

    End Class

    ''' <summary>
    ''' WebDavMode要素の要素内容クラス
    ''' </summary>
    <XmlType("WebDavMode")> _
    Public Class CWebDavMode

        ''' <summary>
        ''' User設定値のプライベート変数
        ''' </summary>
        Private myUser As String
        ''' <summary>
        ''' Password設定値のプライベート変数
        ''' </summary>
        Private myPassword As String
        ''' <summary>
        ''' Folder設定値のプライベート変数
        ''' </summary>
        Private myFolder As String
        ''' <summary>
        ''' Address設定値のプライベート変数
        ''' </summary>
        Private myAddress As String
        ''' <summary>
        ''' PortNo設定値のプライベート変数
        ''' </summary>
        Private myPortNo As String
        ''' <summary>
        ''' Proxy設定値のプライベート変数
        ''' </summary>
        Private myProxy As String
        ''' <summary>
        ''' Ssl設定値のプライベート変数
        ''' </summary>
        Private mySsl As String

        ''' <summary>
        ''' Proxy設定"On"
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"
        ''' <summary>
        ''' Proxy設定"Off"
        ''' </summary>
        Public Const WebDavProxy_OFF As String = "Off"
        ''' <summary>
        ''' Ssl設定"On"
        ''' </summary>
        Public Const WebDavSsl_ON As String = "On"
        ''' <summary>
        ''' Ssl設定"Off"
        ''' </summary>
        Public Const WebDavSsl_OFF As String = "Off"

        ''' <summary>
        ''' User設定値プロパティ
        ''' </summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        ''' <summary>
        ''' Password設定値プロパティ
        ''' </summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' Folder設定値プロパティ
        ''' </summary>
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal value As String)
                myFolder = value
            End Set
        End Property

        ''' <summary>
        ''' Address設定値プロパティ
        ''' </summary>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        ''' <summary>
        ''' PortNo設定値プロパティ
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                ' PortNo is kept as text, so Equals and GetKeyString see exactly what was
                ' assigned, with no numeric normalization.
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Proxy設定値プロパティ
        ''' </summary>
        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal value As String)
                ' Proxy accepts any text; only the IsProxy setter limits it to "On" or "Off".
                myProxy = value
            End Set
        End Property

        ''' <summary>
        ''' Ssl設定値プロパティ
        ''' </summary>
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' PortNo defaults to the text "80"; Proxy and Ssl are set through IsProxy and IsSsl,
            ' so they start as "Off" rather than empty.
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            IsProxy = False
            IsSsl = False
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CWebDavMode
            ' Proxy and Ssl are copied as raw strings, not through IsProxy and IsSsl, so a value
            ' other than "On" or "Off" passes through the copy unchanged.
            Dim copyClass As New CWebDavMode
            With copyClass
                .User = User
                .Password = Password
                .Folder = Folder
                .Address = Address
                .PortNo = PortNo
                .Proxy = Proxy
                .Ssl = Ssl
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            ' Every field, Password included, is compared as exact ordinal text, so PortNo "80"
            ' and "080" differ. objInfo and each field on this side must not be Nothing.
            With objInfo
                If User.Equals(.User) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
                If Folder.Equals(.Folder) = False Then Return False
                If Address.Equals(.Address) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If Proxy.Equals(.Proxy) = False Then Return False
                If Ssl.Equals(.Ssl) = False Then Return False

                Return True
            End With
        End Function

        ''' <summary>
        ''' 初期値展開メソッド
        ''' </summary>
        Public Sub SetDefault()
            ' Sets the same values as the constructor, so a reset instance is equal under Equals
            ' to a new one.
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            IsProxy = False
            IsSsl = False
        End Sub

        ''' <summary>
        ''' Proxy設定有無プロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' Only a Proxy matching WebDavProxy_ON reads as True; "Off", "" and any other text
                ' read as False.
                If myProxy = WebDavProxy_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two constants, so after any assignment
                ' through IsProxy the raw Proxy string is "On" or "Off".
                If value Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Ssl設定有無プロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                ' Same rule as IsProxy: only WebDavSsl_ON reads as True, and the setter writes
                ' only "On" or "Off".
                If mySsl = WebDavSsl_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' キー取得用文字列
        ''' </summary>
        ''' <returns>キー</returns>
        Public Function GetKeyString() As String
            ' Builds a key by joining the seven raw fields in declaration order, each followed by
            ' vbCrLf, the last one included. With defaults the segments are four empty strings,
            ' then "80", "Off" and "Off". Two instances equal under Equals give the same key,
            ' because both compare the same seven strings.
            Dim sb As New System.Text.StringBuilder
            sb.Append(myUser)
            sb.Append(vbCrLf)
            sb.Append(myPassword)
            sb.Append(vbCrLf)
            sb.Append(myFolder)
            sb.Append(vbCrLf)
            sb.Append(myAddress)
            sb.Append(vbCrLf)
            sb.Append(myPortNo)
            sb.Append(vbCrLf)
            sb.Append(myProxy)
            sb.Append(vbCrLf)
            sb.Append(mySsl)
            sb.Append(vbCrLf)
            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' WithPrint要素の要素内容クラス
    ''' </summary>
    <XmlType("WithPrint")> _
    Public Class CWithPrint

        ''' <summary>
        ''' Enable設定値のプライベート変数
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' Enabled設定で「Off」を表す定数
        ''' </summary>
        Public Const ComOnOffEnabledOff As String = "Off"
        ''' <summary>
        ''' Enabled設定で「On」を表す定数
        ''' </summary>
        Public Const ComOnOffEnabledOn As String = "On"

        ''' <summary>
        ''' Enable設定値プロパティ
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Enable starts as ComOnOffEnabledOff, so IsEnable reads False on a new instance.
            myEnable = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CWithPrint
            Dim copyClass As New CWithPrint
            With copyClass
                .Enable = Enable
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWithPrint) As Boolean
            With objInfo
                ' Enable is compared as raw text, not through IsEnable, so "Off" and "" differ
                ' here even though both make IsEnable return False.
                If Enable.Equals(.Enable) = False Then Return False

                Return True
            End With
        End Function

        ''' <summary>
        ''' 初期値展開メソッド
        ''' </summary>
        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        ''' Enable設定有無プロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Any Enable other than ComOnOffEnabledOn, including "" and "Off", reads as False.
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so the stored text is "On" or "Off"
                ' after any assignment through IsEnable.
                If value Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' XYZoom要素の要素内容クラス
    ''' </summary>
    <XmlType("XYZoom")> _
    Public Class CXYZoom

        ''' <summary>
        ''' X設定値のプライベート変数
        ''' </summary>
        Private myX As String
        ''' <summary>
        ''' Y設定値のプライベート変数
        ''' </summary>
        Private myY As String

        ''' <summary>
        ''' X設定値プロパティ
        ''' </summary>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                ' X and Y are stored as text with no parsing or range check.
                myX = value
            End Set
        End Property

        ''' <summary>
        ''' Y設定値プロパティ
        ''' </summary>
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both zoom factors default to the text "1".
            myX = "1"
            myY = "1"
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CXYZoom
            Dim copyClass As New CXYZoom
            With copyClass
                .X = X
                .Y = Y
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CXYZoom) As Boolean
            With objInfo
                ' X and Y are compared as exact text, unlike CVertical.Value, so "1" and "1.0"
                ' differ here.
                If X.Equals(.X) = False Then Return False
                If Y.Equals(.Y) = False Then Return False

                Return True
            End With
        End Function

        ''' <summary>
        ''' 初期値展開メソッド
        ''' </summary>
        Public Sub SetDefault()
            ' Returns both factors to the constructor's "1", in place.
            myX = "1"
            myY = "1"
        End Sub

    End Class

    ''' <summary>
    ''' Zoom要素の要素内容クラス
    ''' </summary>
    <XmlType("Zoom")> _
    Public Class CZoom

        ''' <summary>
        ''' MagType設定値のプライベート変数
        ''' </summary>
        Private myMagType As String
        ''' <summary>
        ''' AutoInfo設定値のプライベート変数
        ''' </summary>
        Private myAutoInfo As String
        ''' <summary>
        ''' XYZoom設定値のプライベート変数
        ''' </summary>
        Private myXYZoom As CXYZoom

        ''' <summary>
        ''' MagType設定値プロパティ
        ''' </summary>
        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal value As String)
                myMagType = value
            End Set
        End Property

        ''' <summary>
        ''' AutoInfo設定値プロパティ
        ''' </summary>
        <XmlElement("Auto")> _
        Public Property AutoInfo() As String
            Get
                ' The XmlElement attribute writes this property to XML under the element name
                ' Auto, and IsAutoInfo parses this same text.
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property

        ''' <summary>
        ''' XYZoom設定値プロパティ
        ''' </summary>
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal value As CXYZoom)
                myXYZoom = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myMagType = ""
            ' AutoInfo starts as "False" so that IsAutoInfo can parse it, and XYZoom starts as a
            ' new CXYZoom with both factors at "1".
            myAutoInfo = CStr(False)
            myXYZoom = New CXYZoom
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CZoom
            Dim copyClass As New CZoom
            With copyClass
                .MagType = MagType
                .AutoInfo = AutoInfo
                ' XYZoom.Copy gives the copy its own CXYZoom instead of sharing this one.
                .XYZoom = XYZoom.Copy
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CZoom) As Boolean
            With objInfo
                If MagType.Equals(.MagType) = False Then Return False
                ' AutoInfo is compared as raw text, so "False" and "false" differ here even though
                ' IsAutoInfo reads both as False.
                If AutoInfo.Equals(.AutoInfo) = False Then Return False
                If XYZoom.Equals(.XYZoom) = False Then Return False

                Return True
            End With
        End Function

        ''' <summary>
        ''' 初期値展開メソッド
        ''' </summary>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = CStr(False)
            ' The nested XYZoom is reset in place rather than replaced, so any holder of that same
            ' CXYZoom sees X and Y return to "1"; a Nothing XYZoom raises NullReferenceException
            ' here.
            myXYZoom.SetDefault()
        End Sub

        ''' <summary>
        ''' AutoInfo設定有無プロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool raises InvalidCastException for text it cannot read as a Boolean or a
                ' number, such as "".
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", the forms the getter reads back.
                myAutoInfo = CStr(value)
            End Set
        End Property

    End Class
End Namespace
