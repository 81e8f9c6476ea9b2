#Region " Option,Imports "

Option Strict On
Option Explicit On

Imports System.Xml.Serialization

#End Region

Namespace UserAuth.Parameter

    ''' <summary>
    ''' カラープリント詳細クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ColorPrint")> _
    Public Class CColorPrint

        'フィールド情報
        Private myLimitOn As String
        ''' <summary>
        ''' All three values are kept as strings in the XML. IsLimitOn, IsPrint and LimitValue are
        ''' XmlIgnore typed views over them.
        ''' </summary>
        Private myPrint As String
        Private myLimit As String

        ''' <summary>
        ''' LimitOn
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal value As String)
                myLimitOn = value
            End Set
        End Property

        ''' <summary>
        ''' Print
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal value As String)
                myPrint = value
            End Set
        End Property

        ''' <summary>
        ''' Limit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal value As String)
                myLimit = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myLimitOn = "False"
            myPrint = "False"
            ' Unlike CBwPrint, both the constructor and SetDefault leave Limit empty. LimitValue
            ' reads that as 0.
            myLimit = ""
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CColorPrint
            Dim objNew As CColorPrint

            '新しいオブジェクトの生成
            objNew = New CColorPrint()

            With objNew
                '内容のコピー
                .LimitOn = LimitOn
                .Print = Print
                .Limit = Limit
            End With
            'オブジェクトを返す
            Return objNew

        End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">入力オブジェクト</param>
        ''' <returns>True:同一,False:以外</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CColorPrint) As Boolean

            With objInfo
                '内容の比較
                If LimitOn.ToLower.Equals(.LimitOn.ToLower) = False Then
                    Return False
                End If

                If Print.ToLower.Equals(.Print.ToLower) = False Then
                    Return False
                End If

                ' Limit only counts while the limit is on, so two objects with the limit off but
                ' different Limit text are equal. LimitOn already matched above, so checking only
                ' this side's IsLimitOn gives the same answer for both. IsLimitOn throws if
                ' LimitOn is not Boolean text.
                If IsLimitOn = True Then
                    If Limit.Equals(.Limit) = False Then
                        Return False
                    End If
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            myLimitOn = CType(False, String)
            myPrint = CType(False, String)
            myLimit = ""
        End Sub

        '以下詳細仕様書用
        ''' <summary>
        ''' 印刷制限
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' Accepts "True"/"False" in any letter case, or numeric text. Anything else,
                ' including "", throws InvalidCastException.
                Return CType(myLimitOn, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myLimitOn = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' 印刷可能枚数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPrint() As Boolean
            Get
                Return CType(myPrint, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myPrint = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' 制限値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Empty or non-numeric text reads as 0. Numeric text is converted to Integer, and
                ' a value beyond Integer range throws OverflowException.
                If IsNumeric(myLimit) = False Then Return 0
                Return CType(myLimit, Integer)
            End Get
            Set(ByVal value As Integer)
                myLimit = CType(value, String)
            End Set
        End Property

    End Class

End Namespace
