' Holds a user's BwPrint limit settings as three strings (limit switch, limit and counter) that
' XmlSerializer writes under the namespace set on the type. IsLimitOn and LimitValue are XmlIgnore
' views over the same backing fields, so setting either one changes the serialized text. Copy,
' Equals and SetDefault each work on all three strings.
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common

Namespace UserAuth.Parameter
    ''' <summary>
    ''' DataObjectEmPPh10.Device.UserAuth.Parameter.CBwPrint
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectEmPPh10.Device.UserAuth.Parameter")> _
    Public Class CBwPrint

        ''' <summary>
        ''' ユーザー情報 BwPrintLimitOn
        ''' </summary>
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報 BwPrintLimit 
        ''' </summary>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報 BwPrintCounter
        ''' </summary>
        Public Property Counter() As String
            Get
                Return myCounter
            End Get
            Set(ByVal Value As String)
                myCounter = Value
            End Set
        End Property


        ''' <summary>
        ''' ユーザー情報 BwPrintLimitOn
        ''' </summary>
        Private myLimitOn As String = "Off"

        ''' <summary>
        ''' ユーザー情報 BwPrintLimit 
        ''' </summary>
        Private myLimit As String = "1"

        ''' <summary>
        ''' ユーザー情報 BwPrintCounter
        ''' </summary>
        Private myCounter As String = "0"


        ''' <summary>
        ''' コピーを返します
        ''' </summary>
        ''' <remarks>新しいオブジェクトが作成されます。コピーするだけです。</remarks>
        Public Function Copy() As CBwPrint
            ' Strings are immutable, so copying the three references gives a copy whose later
            ' changes never reach this instance.
            Dim obj As New CBwPrint()
            With obj
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
                .Counter = Me.Counter
            End With
            Return obj
        End Function

        ''' <summary>
        ''' このオブジェクトと、指定されたオブジェクトが等しいかを返します
        ''' </summary>
        ''' <param name="objInfo">比較する情報</param>
        ''' <returns>内容が一致していれば true, 一致しなければ false が返ります。</returns>
        Public Overloads Function Equals(ByVal objInfo As CBwPrint) As Boolean
            ' Ordinal, case-sensitive comparison stops at the first mismatch, so "off" differs
            ' from "Off". objInfo and this instance's strings must not be Nothing, or a
            ' NullReferenceException is raised.
            With objInfo
                If Not Me.LimitOn.Equals(.LimitOn) Then Return False
                If Not Me.Limit.Equals(.Limit) Then Return False
                If Not Me.Counter.Equals(.Counter) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' オブジェクトの初期化を行います
        ''' </summary>
        Public Sub SetDefault()
            ' These are the same values as the field initializers, so a reset object equals a
            ' newly constructed one.
            myLimitOn = "Off"
            myLimit = "1"
            myCounter = "0"
        End Sub

        ''' <summary>
        ''' IsLimitOn プロパティ
        ''' </summary>
        ''' <remarks>内部的には myLimitOn が操作されます</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' The Boolean comes from CUtil.FromOnOff applied to whatever text LimitOn last
                ' received.
                Return CUtil.FromOnOff(myLimitOn)
            End Get
            Set(ByVal Value As Boolean)
                myLimitOn = CUtil.ToOnOff(Value)
            End Set
        End Property

        ''' <summary>
        ''' BwPrintLimit プロパティ
        ''' </summary>
        ''' <remarks>内部的には Limit が操作されます。数字化した値で読み書きされます。</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Empty, Nothing or other non-numeric text reads as 0, the same as a stored "0".
                If Not IsNumeric(myLimit) Then Return 0
                ' Fractional text rounds to even ("2.5" gives 2), and numeric text beyond Integer
                ' range raises OverflowException.
                Return CType(myLimit, Integer)
            End Get
            Set(ByVal Value As Integer)
                ' A value of 25 is stored as "25", which Limit then returns.
                myLimit = CType(Value, String)
            End Set
        End Property

    End Class



End Namespace
