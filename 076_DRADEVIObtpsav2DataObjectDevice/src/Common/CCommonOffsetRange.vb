' Holds a range as two strings, a start position and a length. Both start as "". Copy returns a
' new instance with the same two values, and Equals compares Start and then Length ordinally.
' CCommonObtainCondition in this document uses this type for both its offset range and its index
' range.
Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonOffsetRange
#Region "インスタンス変数"
        ''' <summary>オフセット開始位置</summary>
        ''' <remarks></remarks>
        Private myStart As String
        ''' <summary>オフセット長</summary>
        ''' <remarks></remarks>
        Private myLength As String
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>オフセット開始位置を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Start() As String
            Get
                Return myStart
            End Get
            Set(ByVal Value As String)
                ' Start is stored as text; no numeric conversion or range check is done.
                myStart = Value
            End Set
        End Property
        ''' <summary>オフセット長を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal Value As String)
                ' Length is not validated either, so a negative or non-numeric string is stored as
                ' is.
                myLength = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            'オフセット開始位置をコピー
            myStart = ""
            'オフセット長をコピー
            myLength = ""

        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonOffsetRange</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonOffsetRange
            'CCommonOffsetRangeの新規インスタンス生成
            Dim objNew As New CCommonOffsetRange

            '新しいインスタンスに値をコピーする
            With objNew
                ' Strings are immutable, so this reference copy makes the new range independent of
                ' this one.
                .Start = Start      'オフセット開始位置をコピー
                .Length = Length      'オフセット長をコピー
            End With

            '準備したインスタンスを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
            ' Picked only for a CCommonOffsetRange-typed argument; a Nothing argument raises
            ' NullReferenceException when Start is read.
            Dim objTarget As CCommonOffsetRange     '比較元

            objTarget = objInfo
            'オフセット開始位置が不一致の場合False
            If (Not Start.Equals(objTarget.Start)) Then
                Return False
            End If
            'オフセット長が不一致の場合False
            If (Not Length.Equals(objTarget.Length)) Then
                Return False
            End If

            ' Start and Length both matched as strings.
            Return True
        End Function

#End Region

    End Class
End Namespace
