Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonPositionAdjustMM
#Region "インスタンス変数"
        ''' <summary> 用紙上のオフセット（先端開始）を使用するかどうか? (true 使用 false 不使用)</summary>
        ''' <remarks></remarks>
        Private myHorizontalAdjust As String
        ''' <summary> 用紙上のオフセット(先端開始)。ミリ(mm)単位</summary>
        ''' <remarks></remarks>
        Private myHorizontalValue As String
        ''' <summary> 用紙上のオフセット（長辺方向）を使用するかどうか? (true 使用 false 不使用) </summary>
        Private myVerticalAdjust As String
        ''' <summary> 用紙上のオフセット（長辺方向）。ミリ(mm)単位 </summary>
        Private myVerticalValue As String
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary> 用紙上のオフセット（先端開始）を使用するかどうか? (true 使用 false 不使用) を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HorizontalAdjust() As String
            Get
                ' The flag is text, not Boolean. Equals compares it ordinally, so "true" and
                ' "True" differ.
                Return myHorizontalAdjust
            End Get
            Set(ByVal Value As String)
                myHorizontalAdjust = Value
            End Set
        End Property
        ''' <summary>用紙上のオフセット(先端開始)。ミリ(mm)単位を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HorizontalValue() As String
            Get
                ' The millimetre value is held as text, and no numeric parsing or range check
                ' happens here.
                Return myHorizontalValue
            End Get
            Set(ByVal Value As String)
                myHorizontalValue = Value
            End Set
        End Property
        ''' <summary>用紙上のオフセット（長辺方向）を使用するかどうか? (true 使用 false 不使用) を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerticalAdjust() As String
            Get
                ' This flag is separate from HorizontalAdjust, and nothing here ties the two flags
                ' together.
                Return myVerticalAdjust
            End Get
            Set(ByVal Value As String)
                myVerticalAdjust = Value
            End Set
        End Property
        ''' <summary>用紙上のオフセット（長辺方向）。ミリ(mm)単位を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerticalValue() As String
            Get
                Return myVerticalValue
            End Get
            Set(ByVal Value As String)
                ' Nothing is accepted here, but Equals on this instance then throws.
                myVerticalValue = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            ' 用紙上のオフセット（先端開始）を使用するかどうか? (true 使用 false 不使用)をコピー
            myHorizontalAdjust = ""
            '用紙上のオフセット(先端開始)。ミリ(mm)単位をコピー
            myHorizontalValue = ""
            ' 用紙上のオフセット（長辺方向）を使用するかどうか? (true 使用 false 不使用)をコピー
            myVerticalAdjust = ""
            ' 用紙上のオフセット（長辺方向）。ミリ(mm)単位をコピー
            myVerticalValue = ""

        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonPositionAdjustMM</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonPositionAdjustMM
            'CCommonPositionAdjustMMの新規インスタンス生成
            Dim objNew As New CCommonPositionAdjustMM

            '新しいインスタンスに値をコピーする
            With objNew
                '用紙上のオフセット（先端開始）を使用するかどうか? (true 使用 false 不使用)をコピー
                .HorizontalAdjust = HorizontalAdjust
                '用紙上のオフセット(先端開始)。ミリ(mm)単位をコピー
                .HorizontalValue = HorizontalValue
                '用紙上のオフセット（長辺方向）を使用するかどうか? (true 使用 false 不使用)をコピー
                .VerticalAdjust = VerticalAdjust
                '用紙上のオフセット（長辺方向）。ミリ(mm)単位をコピー
                .VerticalValue = VerticalValue
            End With

            'クローンを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjustMM) As Boolean
            ' objInfo must not be Nothing. Each value is compared even when its Adjust flag is
            ' "false". Two records with adjustment off but HorizontalValue "1.5" and "2.0" are
            ' therefore unequal. A Nothing field on this instance throws NullReferenceException.
            Dim objTarget As CCommonPositionAdjustMM     '比較元

            objTarget = objInfo

            '用紙上のオフセット（先端開始）を使用するかどうか? (true 使用 false 不使用)が不一致の場合False
            If (Not HorizontalAdjust.Equals(objTarget.HorizontalAdjust)) Then
                ' Fields are compared in declaration order, horizontal then vertical, and the
                ' first mismatch returns False.
                Return False
            End If
            '用紙上のオフセット(先端開始)。ミリ(mm)単位が不一致の場合False
            If (Not HorizontalValue.Equals(objTarget.HorizontalValue)) Then
                Return False
            End If
            '用紙上のオフセット（長辺方向）を使用するかどうか? (true 使用 false 不使用)が不一致の場合False
            If (Not VerticalAdjust.Equals(objTarget.VerticalAdjust)) Then
                Return False
            End If
            '用紙上のオフセット（長辺方向）。ミリ(mm)単位が不一致の場合False
            If (Not VerticalValue.Equals(objTarget.VerticalValue)) Then
                Return False
            End If

            ' This is reached only when both flags and both millimetre values match.
            Return True
        End Function

#End Region

    End Class
End Namespace
