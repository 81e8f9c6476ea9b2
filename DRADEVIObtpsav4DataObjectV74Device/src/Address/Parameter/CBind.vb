' Describes binding settings as strings: whether binding is automatic, whether it is enabled, its
' direction and a value. AutoInfo and Enable hold Boolean text, which IsAutoInfo and IsEnable
' parse and write back. XML skips those two Boolean views, so only the strings are serialized. New
' and SetDefault set identical defaults. Equals compares the flags by parsed truth value and the
' other two fields as exact text.
Option Strict On
Option Explicit On
Option Infer Off

Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CBind

        ''' <summary>
        ''' Backing text for AutoInfo, which XML writes and reads as the element "Auto" rather than
        ''' under the property name.
        ''' </summary>
        Private myAutoInfo As String
        Private myEnable As String
        Private myDirection As String
        Private myValue As String

        ''' <summary>
        ''' Texts for Direction; New and SetDefault both start it at Bind_Top.
        ''' </summary>
        Public Const Bind_Top As String = "Top"
        Public Const Bind_Left As String = "Left"

        'プロパティ
        <System.Xml.Serialization.XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set
        End Property
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        'コンストラクタ
        Public Sub New()

            myAutoInfo = CStr(True)
            myEnable = CStr(False)
            myDirection = Bind_Top
            myValue = "0"
        End Sub

        Public Function Copy() As CBind
            Dim obj As New CBind
            With obj
                .AutoInfo = AutoInfo
                .Enable = Enable
                .Direction = Direction
                .Value = Value
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBind) As Boolean
            With objInfo
                ' The flags are compared after CBool parsing, so "True" equals "true". Flag text
                ' that CBool cannot parse, such as an empty string, raises InvalidCastException
                ' here.
                If Not (Me.IsAutoInfo.Equals(.IsAutoInfo)) Then Return False
                If Not (Me.IsEnable.Equals(.IsEnable)) Then Return False
                ' Direction and Value are compared as exact, case-sensitive text.
                If Not (Direction.Equals(.Direction)) Then Return False
                If Not (Value.Equals(.Value)) Then Return False
            End With
            Return True
        End Function
        '初期化
        Public Sub SetDefault()

            myAutoInfo = CStr(True)
            myEnable = CStr(False)
            myDirection = Bind_Top
            myValue = "0"
        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text where nonzero
                ' means True; any other text throws InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes back the text "True" or "False", matching the spelling the defaults use.
                myAutoInfo = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
