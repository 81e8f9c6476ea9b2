' Holds a horizontal and a vertical size, X and Y, as strings. Both start empty. Copy duplicates
' them into a new instance, and Equals compares them as text, X before Y. Because the values are
' never parsed, equal numbers written differently count as different.
Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonDimension
#Region "インスタンス変数"
        ''' <summary>横</summary>
        ''' <remarks></remarks>
        Private myX As String
        ''' <summary>縦</summary>
        ''' <remarks></remarks>
        Private myY As String
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>横を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                ' X is stored as text with no numeric check.
                myX = Value
            End Set
        End Property
        ''' <summary>縦を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                ' Y, like X, is not validated on assignment.
                myY = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            '横をコピー
            myX = ""
            '縦をコピー
            myY = ""

        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonDimension</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonDimension
            'CCommonDimensionの新規インスタンス生成
            Dim objNew As New CCommonDimension

            '新しいインスタンスに値をコピーする
            With objNew
                ' Strings are immutable, so copying the reference makes the clone independent.
                .X = X      '横をコピー
                .Y = Y      '縦をコピー
            End With

            'クローンを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean
            ' Used only for CCommonDimension-typed arguments; a Nothing argument raises
            ' NullReferenceException when X is read.
            Dim objTarget As CCommonDimension     '比較元

            objTarget = objInfo
            '横が不一致の場合False
            If (Not X.Equals(objTarget.X)) Then
                Return False
            End If
            '縦が不一致の場合False
            If (Not Y.Equals(objTarget.Y)) Then
                Return False
            End If

            ' Both dimensions matched as strings.
            Return True
        End Function


#End Region

    End Class
End Namespace
