' Holds a position adjustment as two parts, a horizontal offset (CCommonHorizontal) and a vertical
' offset (CCommonVertical). The constructor creates both parts. Copy builds a new instance from
' each part's Copy, and Equals compares the horizontal part and then the vertical part through
' their own Equals. Both parts must stay non-Nothing for these methods to work.
Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonPositionAdjust
#Region "インスタンス変数"
        ''' <summary>用紙上のオフセット（先端開始）</summary>
        ''' <remarks></remarks>
        Private myHorizontal As CCommonHorizontal
        ''' <summary>用紙上のオフセット（長辺方向）</summary>
        ''' <remarks></remarks>
        Private myVertical As CCommonVertical
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>用紙上のオフセット（先端開始）を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Horizontal() As CCommonHorizontal
            Get
                Return myHorizontal
            End Get
            Set(ByVal Value As CCommonHorizontal)
                ' The horizontal part is kept by reference, so Nothing is accepted here but makes
                ' Copy and Equals throw.
                myHorizontal = Value
            End Set
        End Property
        ''' <summary>用紙上のオフセット（長辺方向）を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Vertical() As CCommonVertical
            Get
                Return myVertical
            End Get
            Set(ByVal Value As CCommonVertical)
                ' The vertical part is also stored by reference without a check.
                myVertical = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            '用紙上のオフセット（先端開始）インスタンスを生成
            myHorizontal = New CCommonHorizontal
            '用紙上のオフセット（長辺方向）インスタンスを生成
            myVertical = New CCommonVertical
        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonPositionAdjust</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonPositionAdjust
            'CCommonPositionAdjustの新規インスタンス生成
            Dim objNew As New CCommonPositionAdjust

            '新しいインスタンスに値をコピーする
            With objNew
                '用紙上のオフセット（先端開始）をコピー
                .Horizontal = Horizontal.Copy
                '用紙上のオフセット（長辺方向）をコピー
                .Vertical = Vertical.Copy
            End With

            'クローンを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean
            ' Applies only to CCommonPositionAdjust-typed arguments; a Nothing argument raises
            ' NullReferenceException when Horizontal is read.
            Dim objTarget As CCommonPositionAdjust     '比較元

            objTarget = objInfo

            '用紙上のオフセット（先端開始）が不一致の場合False
            If (Not Horizontal.Equals(objTarget.Horizontal)) Then
                Return False
            End If
            '用紙上のオフセット（長辺方向）が不一致の場合False
            If (Not Vertical.Equals(objTarget.Vertical)) Then
                Return False
            End If

            ' Both the horizontal and the vertical offsets matched.
            Return True
        End Function

#End Region

    End Class
End Namespace
