' Supplies shared enumerations and the text constants "On", "Off" and "TonerSave" for the device
' data objects. CUtil converts between that text and Boolean or EnableType values, reading and
' writing only the constants on CEnumDefine, so changing a constant changes what the converters
' accept and produce. Three small XML-serializable classes hold string members (Enable, Direction
' and Value, or X and Y). All three follow one pattern: a parameterless constructor sets each
' string to empty, Copy assigns each property to a new instance, and an Equals overload compares
' the properties one by one.
Option Explicit On

Imports System.Xml

Namespace DataObjectOpSpPh10.Device.Common

    ''' <summary>
    ''' class name : CEnumDefine
    ''' function   : 共通文字定数クラス
    ''' </summary>
    ''' <remarks>共通文字定数クラス</remarks>
    Public Class CEnumDefine

        ''' <summary>
        ''' 編集フラグのタイプ
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EEditFlag
            ''' <summary>
            ''' Members take implicit values from 0 in declaration order, so Modified is 0,
            ''' Registered is 3 and OnErrorDuplicate is 6; reordering or inserting members changes
            ''' these underlying numbers.
            ''' </summary>
            Modified             '変更された
            Appended          '追加された
            Deleted             '削除された
            Registered         '登録されている
            NotRegistered        '登録されていない
            OnError          'エラーメッセージ出力
            OnErrorDuplicate  '値がかぶっている
        End Enum

        ''' <summary>
        ''' Enable列挙定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EnableType
            ''' <summary>
            ''' EnableOn, EnableOff and TonerSave are 0, 1 and 2; CUtil maps them to and from
            ''' TypeOn, TypeOff and TypeTonerSave.
            ''' </summary>
            EnableOn
            EnableOff
            TonerSave
        End Enum

        ''' <summary>
        ''' 製品向け列挙体
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum MarketAreaType
            Japan
            NorthAmerica
            Europe
        End Enum

        ''' <summary>
        ''' 単位列挙体
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum UnitType
            Metric
            Inch
            InchFraction
        End Enum

        ''' <summary>
        ''' 数値種別列挙体
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NumericType
            FrameErase
            CenterErase
            PaperSize
            StampOverlay
        End Enum

        ''' <summary>
        ''' 検索対象（宛先グループ）種別列挙体
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum SendGroupType
            [Scan]
            [Fax]
            [DoNotCare]
        End Enum

        ''' <summary>
        ''' Fools-Cap 設定列挙体
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum FoolsCapType
            ''' <summary>
            ''' Fls1 through Fls6 are 0 to 5 and None is 6.
            ''' </summary>
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            None
        End Enum

        ''' <summary>
        '''  使用機能列挙体
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum SendModeType
            ''' <summary>
            ''' Values run from Email at 0 to IPAddressFax at 14; None is 9 and NotRegistered is 10,
            ''' so they sit between the send modes rather than at either end.
            ''' </summary>
            Email
            Ftp
            Smb
            Fax
            Box
            Ifax
            Abbr
            GroupAbbr
            UniversalSend
            None
            NotRegistered
            BoxBody
            BoxFiery
            SipFax
            IPAddressFax
        End Enum

        ''' <summary>
        ''' UserAuthの対象機種列挙体
        ''' </summary>
        ''' <remarks>Colorとmonoの違いがあるので、そのフラグを表す列挙体</remarks>
        Public Enum TargetModelType
            Monochrome
            Color
        End Enum

        Public Enum AuthServerType
            ActiveDirectory
            Ntlm
            Ntlmv2
            Nds
            Ldap
        End Enum

        ''' <summary>
        ''' These three texts are the only strings the CUtil converters recognise; anything else
        ''' falls into their Case Else branches.
        ''' </summary>
        Public Const TypeOn As String = "On"
        Public Const TypeOff As String = "Off"
        Public Const TypeTonerSave As String = "TonerSave"

    End Class

    ''' <summary>
    ''' Class Name : CUtil
    ''' Function   : オブジェクトの変換を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUtil

        'On/Off型変換
        Public Shared Function FromOnOff(ByVal strValue As String) As Boolean
            ' "TonerSave" counts as on, so ToOnOff(FromOnOff("TonerSave")) yields "On" and the
            ' toner-save distinction is lost; any unrecognised text yields False.
            Select Case strValue
                Case CEnumDefine.TypeOn
                    Return True
                Case CEnumDefine.TypeOff
                    Return False
                Case CEnumDefine.TypeTonerSave
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only two outputs are possible, so TypeTonerSave is never produced here; ToEnableType is
        ''' the converter that can write that value.
        ''' </summary>
        Public Shared Function ToOnOff(ByVal blnValue As Boolean) As String
            If blnValue = True Then
                Return CEnumDefine.TypeOn
            End If
            Return CEnumDefine.TypeOff
        End Function

        ''' <summary>
        ''' Keeps all three states distinct, unlike FromOnOff; unrecognised text falls back to
        ''' EnableOff, e.g. "Enabled" gives EnableOff.
        ''' </summary>
        Public Shared Function WhatsMyEnableType(ByVal strValue As String) As CEnumDefine.EnableType
            Select Case strValue
                Case CEnumDefine.TypeOn
                    Return CEnumDefine.EnableType.EnableOn
                Case CEnumDefine.TypeOff
                    Return CEnumDefine.EnableType.EnableOff
                Case CEnumDefine.TypeTonerSave
                    Return CEnumDefine.EnableType.TonerSave
                Case Else
                    Return CEnumDefine.EnableType.EnableOff
            End Select
        End Function

        ''' <summary>
        ''' Inverse of WhatsMyEnableType for the three defined members. An integer cast to
        ''' EnableType outside 0 to 2 matches no case and returns Nothing, so callers must be ready
        ''' for a Nothing string.
        ''' </summary>
        Public Shared Function ToEnableType(ByVal strValue As CEnumDefine.EnableType) As String
            Select Case strValue
                Case CEnumDefine.EnableType.EnableOn
                    Return CEnumDefine.TypeOn
                Case CEnumDefine.EnableType.EnableOff
                    Return CEnumDefine.TypeOff
                Case CEnumDefine.EnableType.TonerSave
                    Return CEnumDefine.TypeTonerSave
            End Select
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' Class Name : CCommonVertical
    ''' Function   : 縦倍率
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonVertical
        ''' <summary>
        ''' XmlSerializer maps each public read/write property to an element; a property absent from
        ''' the XML keeps the empty string set by the constructor.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myEnable As String

        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        Private myDirection As String

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
        Private myValue As String

        ''' <summary>
        ''' The empty strings let Equals call String.Equals on this instance's fields without a
        ''' Nothing check, and this constructor is the parameterless one XmlSerializer requires.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myDirection = ""
            myValue = ""
        End Sub

        ''' <summary>
        ''' Copies the three strings into a new instance; since strings are immutable, the copy and
        ''' the original can be edited independently.
        ''' </summary>
        Public Function Copy() As CCommonVertical
            Dim objInfo As New CCommonVertical
            With objInfo
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares Enable, Direction and Value ordinally in that order and stops at the first
        ''' mismatch. The call is made on this instance's fields, so a Nothing field on the argument
        ''' just yields False, but objInfo itself must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonVertical) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Direction.Equals(.Direction) Then Return False
                If Not Me.Value.Equals(.Value) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Class Name : CCommonVertical2
    ''' Function   : 縦倍率（Enable列なし）
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonVertical2

        ''' <summary>
        ''' Same shape as CCommonVertical without the Enable member; Copy and Equals cover only
        ''' Direction and Value.
        ''' </summary>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        Private myDirection As String

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
        Private myValue As String

        Public Sub New()
            myDirection = ""
            myValue = ""
        End Sub

        Public Function Copy() As CCommonVertical2
            Dim objInfo As New CCommonVertical2
            With objInfo
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns True only when both Direction and Value match; e.g. Direction "Up" on each side
        ''' with Values "100" and "101" gives False at the second check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonVertical2) As Boolean
            With objInfo
                If Not Me.Direction.Equals(.Direction) Then Return False
                If Not Me.Value.Equals(.Value) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Class Name : CCommonZoom
    ''' Function   : 倍率
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectOpSpPh10.Device.Common")> _
    Public Class CCommonZoom
        ''' <summary>
        ''' X and Y are free-form strings; nothing here checks that they hold numbers.
        ''' </summary>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        Private myX As String

        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property
        Private myY As String

        Public Sub New()
            myX = ""
            myY = ""
        End Sub

        Public Function Copy() As CCommonZoom
            Dim objInfo As New CCommonZoom
            With objInfo
                .X = Me.X
                .Y = Me.Y
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares X then Y ordinally, so "100" and "100.0" count as different even if they denote
        ''' the same number.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonZoom) As Boolean
            With objInfo
                If Not Me.X.Equals(.X) Then Return False
                If Not Me.Y.Equals(.Y) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
