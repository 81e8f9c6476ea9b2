' Holds the total print page limit setting as three strings (whether the limit is on, the limit
' itself, and the used count) so XmlSerializer writes them as text. Boolean and Integer views sit
' on the same fields and are kept out of serialization. Copy and Equals work member by member over
' the string properties. SetDefault restores the same values the field initializers give.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common

Namespace UserAuth.Parameter

    ''' <summary>
    '''   CTotalPrint Class.
    ''' </summary>
    ''' <remarks>
    ''' "総印刷枚数上限"の設定内容を保持
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectEmPPh10.Device.UserAuth.Parameter")> _
    Public Class CTotalPrint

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
        Public Function Copy() As CTotalPrint

            ' インスタンスを生成
            Dim mySelf As New CTotalPrint

            ' インスタンス変数にコピー
            With mySelf

                ' Strings are immutable, so sharing the references leaves the copy independent of
                ' this instance.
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
        Public Overloads Function Equals(ByVal objInfo As CTotalPrint) As Boolean

            ' objInfo must not be Nothing, because the first member access on it would throw
            ' NullReferenceException.
            Dim mySelf As CTotalPrint = objInfo

            ' (1) 上限設定
            If Not Me.LimitOn.Equals(mySelf.LimitOn) Then
                ' String.Equals is an ordinal, case-sensitive comparison, so "off" and "Off"
                ' differ here; a Nothing LimitOn on this instance throws instead of returning
                ' False.
                Return False
            End If
            ' (2) 上限枚数
            If Not Me.Limit.Equals(mySelf.Limit) Then
                Return False
            End If
            ' (3) 使用枚数
            If Not Me.Counter.Equals(mySelf.Counter) Then
                Return False
            End If

            ' Reached only when all three strings match; Counter is compared too, so two settings
            ' that differ only in used count are unequal.
            Return True

        End Function

        ''' <summary>
        ''' Resets all three fields to their initializer values, so an instance after SetDefault
        ''' equals a newly constructed one.
        ''' </summary>
        Public Sub SetDefault()
            myLimitOn = "Off"
            myLimit = "1"
            myCounter = "0"
        End Sub

#End Region

#Region " Property "

        ''' <summary>
        '''総印刷枚数上限設定
        ''' </summary>
        Private myLimitOn As String = "Off"
        ''' <summary>
        '''総印刷枚数上限設定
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
        '''総印刷枚数上限
        ''' </summary>
        Private myLimit As String = "1"
        ''' <summary>
        '''総印刷枚数上限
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
        '''総印刷枚数:カウント
        ''' </summary>
        Private myCounter As String = "0"
        ''' <summary>
        '''総印刷枚数:カウント
        ''' </summary>
        Public Property Counter() As String
            Get
                Return myCounter
            End Get
            Set(ByVal value As String)
                myCounter = value
            End Set
        End Property
        '''総印刷枚数上限設定
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' CUtil.FromOnOff interprets the stored text, so its rules, not this class, decide
                ' which strings read as True.
                Return CUtil.FromOnOff(myLimitOn)

            End Get
            Set(ByVal value As Boolean)
                ' Stores the text produced by CUtil.ToOnOff, which LimitOn then returns and
                ' XmlSerializer writes.
                myLimitOn = CUtil.ToOnOff(value)

            End Set
        End Property
        '''総印刷枚数上限
        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' IsNumeric rejects Nothing, empty and non-numeric text, so those read as 0
                ' instead of reaching CInt and throwing.
                If Not IsNumeric(myLimit) Then
                    Return 0        ' 不正な値
                End If
                ' CInt rounds fractional text to the nearest even integer, so "2.5" gives 2 and
                ' "3.5" gives 4; text beyond the Integer range throws OverflowException.
                Return CInt(myLimit)
            End Get
            Set(ByVal Value As Integer)
                ' Stores the decimal text, so 50 becomes "50" and the serialized Limit follows
                ' this setter.
                myLimit = CStr(Value)

            End Set
        End Property

#End Region

    End Class

End Namespace
