' Holds the color print limit settings: a limit switch, a page limit and a counter. They are kept
' as strings so that XmlSerializer writes them under the namespace on the class. IsLimitOn and
' LimitValue are XmlIgnore views that convert the same backing fields through CUtil and numeric
' conversion, rather than holding state of their own. Copy, Equals and SetDefault each cover all
' three strings.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common

Namespace UserAuth.Parameter

    ''' <summary>
    '''   CColorPrint Class.
    ''' </summary>
    ''' <remarks>
    ''' "カラー印刷枚数上限"設定内容を保持
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectEmPPh10.Device.UserAuth.Parameter")> _
    Public Class CColorPrint

#Region " Constructer & Destructor "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   共通設定登録画面用コンストラクタ
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            ' 共通設定登録画面用コンストラクタ
        End Sub

#End Region

#Region " Method "
        ''' <summary>
        ''' 自身のコピーを作成する
        ''' </summary>
        ''' <returns>コピーされたクラス</returns>
        Public Function Copy() As CColorPrint

            ' インスタンスを生成
            Dim mySelf As New CColorPrint

            ' インスタンス変数にコピー
            With mySelf

                ' Assigning through the properties is enough for an independent copy, because the
                ' values are immutable strings.
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
                .Counter = Me.Counter

            End With

            ' 自身のコピーを返す
            Return mySelf

        End Function

        ''' <summary>
        ''' 値を比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True 一致　False 不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CColorPrint) As Boolean

            ' objInfo must not be Nothing, because the first property access on it would raise
            ' NullReferenceException.
            Dim mySelf As CColorPrint = objInfo

            ' (1) 上限設定
            If Not Me.LimitOn.Equals(mySelf.LimitOn) Then
                ' String.Equals is ordinal and case-sensitive, so "on" and "On" count as
                ' different.
                Return False
            End If
            ' (2) 上限枚数
            If Not Me.Limit.Equals(mySelf.Limit) Then
                Return False
            End If
            ' (3) 使用枚数
            If Not Me.Counter.Equals(mySelf.Counter) Then
                ' The counter takes part in equality, so two settings with the same limit but
                ' different counts are unequal.
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Resets to the field initializer values, so the result equals a newly constructed
        ''' CColorPrint.
        ''' </summary>
        Public Sub SetDefault()
            myLimitOn = "Off"
            myLimit = "1"
            myCounter = "0"
        End Sub
#End Region

#Region " Property "

        ''' <summary>
        '''カラー印刷枚数上限設定
        ''' </summary>
        Private myLimitOn As String = "Off"
        ''' <summary>
        '''カラー印刷枚数上限設定
        ''' </summary>
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal value As String)
                myLimitOn = value
            End Set
        End Property

        ''' <summary>
        '''カラー印刷枚数上限
        ''' </summary>
        Private myLimit As String = "1"
        ''' <summary>
        '''カラー印刷枚数上限
        ''' </summary>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal value As String)
                myLimit = value
            End Set
        End Property

        ''' <summary>
        '''カラー印刷枚数:カウント
        ''' </summary>
        Private myCounter As String = "0"
        ''' <summary>
        '''カラー印刷枚数:カウント
        ''' </summary>
        Public Property Counter() As String
            Get
                Return myCounter
            End Get
            Set(ByVal value As String)
                myCounter = value
            End Set
        End Property
        '''カラー印刷枚数上限設定
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' Reads the stored text through CUtil.FromOnOff, because LimitOn and IsLimitOn
                ' share myLimitOn.
                Return CUtil.FromOnOff(myLimitOn)

            End Get
            Set(ByVal value As Boolean)
                myLimitOn = CUtil.ToOnOff(value)

            End Set
        End Property
        '''カラー印刷枚数上限
        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Nothing, empty or other non-numeric text falls through to 0, which cannot be
                ' told apart from a stored "0".
                If Not IsNumeric(myLimit) Then
                    Return 0        ' 不正な値
                End If
                ' CInt rounds fractional text to even, so "3.5" gives 4 and "2.5" gives 2. Numeric
                ' text beyond Integer range raises OverflowException.
                Return CInt(myLimit)
            End Get
            Set(ByVal Value As Integer)
                ' CStr writes plain decimal digits, so -3 becomes "-3", which the Limit property
                ' and the XML output then carry.
                myLimit = CStr(Value)

            End Set
        End Property
#End Region

    End Class

End Namespace
