' Describes a retrieval condition: a type string, an offset range, a specified number and an index
' range. Both ranges use CCommonOffsetRange, whose Start and Length strings are shown in this
' document. The constructor gives every member a non-Nothing starting value. Copy clones the
' strings and calls CCommonOffsetRange.Copy for both ranges, so no range object is shared with the
' original. Equals compares Type, OffsetRange, SpecifiedNo and IndexRange in that order and stops
' at the first difference.
Option Strict On
Option Explicit On


Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonObtainCondition
#Region "インスタンス変数"
        ''' <summary>取得条件内容</summary>
        ''' <remarks></remarks>
        Private myType As String
        ''' <summary>オフセット範囲</summary>
        ''' <remarks></remarks>
        Private myOffsetRange As CCommonOffsetRange
        ''' <summary>指定番号</summary>
        ''' <remarks></remarks>
        Private mySpecifiedNo As String
        ''' <summary>インデックス範囲</summary>
        ''' <remarks></remarks>
        Private myIndexRange As CCommonOffsetRange
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>取得条件内容を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                ' The condition type is free text; this class does not check it against the other
                ' members.
                myType = Value
            End Set
        End Property
        ''' <summary>オフセット範囲を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OffsetRange() As CCommonOffsetRange
            Get
                Return myOffsetRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                ' The range object is kept by reference, so changes the caller makes to it later
                ' show up here, and Nothing makes Copy and Equals throw.
                myOffsetRange = Value
            End Set
        End Property
        ''' <summary>指定番号を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SpecifiedNo() As String
            Get
                Return mySpecifiedNo
            End Get
            Set(ByVal Value As String)
                ' The specified number is stored as text, so it is compared as characters in
                ' Equals.
                mySpecifiedNo = Value
            End Set
        End Property
        ''' <summary>インデックス範囲を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IndexRange() As CCommonOffsetRange
            Get
                Return myIndexRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                ' Although the member is an index range, it uses the same Start/Length type as the
                ' offset range.
                myIndexRange = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            '取得条件内容をコピー
            myType = ""
            'オフセット範囲インスタンスを生成
            myOffsetRange = New CCommonOffsetRange
            '指定番号をコピー
            mySpecifiedNo = ""
            'インデックス範囲インスタンスを生成
            myIndexRange = New CCommonOffsetRange
        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonObtainCondition</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonObtainCondition
            'CCommonObtainConditionの新規インスタンス生成
            Dim objNew As New CCommonObtainCondition

            '新しいインスタンスに値をコピーする
            With objNew
                '取得条件内容をコピー
                .Type = Type
                'オフセット範囲をコピー
                .OffsetRange = OffsetRange.Copy
                '指定番号をコピー
                .SpecifiedNo = SpecifiedNo
                'インデックス範囲をコピー
                .IndexRange = IndexRange.Copy
            End With

            '準備したインスタンスを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean
            ' Applies only to CCommonObtainCondition-typed arguments; objInfo must not be Nothing.
            Dim objTarget As CCommonObtainCondition     '比較元

            objTarget = objInfo

            '取得条件内容が不一致の場合False
            If (Not Type.Equals(objTarget.Type)) Then
                Return False
            End If
            'オフセット範囲が不一致の場合False
            If (Not OffsetRange.Equals(objTarget.OffsetRange)) Then
                Return False
            End If
            '指定番号が不一致の場合False
            If (Not SpecifiedNo.Equals(objTarget.SpecifiedNo)) Then
                Return False
            End If
            'インデックス範囲が不一致の場合False
            If (Not IndexRange.Equals(objTarget.IndexRange)) Then
                Return False
            End If

            ' Type, both ranges and the specified number all matched.
            Return True
        End Function
#End Region
    End Class
End Namespace
