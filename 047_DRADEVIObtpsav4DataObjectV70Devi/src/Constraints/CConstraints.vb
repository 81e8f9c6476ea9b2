' Defines the XML-serializable data objects that describe device constraints. CTriggerInf holds
' one constraint as a type string plus four value slots: a string, a CValueList of CValueInf
' items, a CValueMinMax pair and a Long. CXmlVersion carries a separate major/minor pair. Every
' class offers Copy, which builds a new object and copies each reference member through that
' member's own Copy, and Equals, which compares member by member and returns False at the first
' difference. All classes share one XmlType namespace, and each parameterless constructor sets the
' defaults that XmlSerializer leaves in place for elements missing from the XML.
Option Strict On
Namespace Constraints


#Region "制約情報1件"
    ' 制約情報1件
    <Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Constraints")> _
    Public Class CTriggerInf

#Region "定数"
        ' トリガー
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>
        ''' These are string values for the Type property, but nothing in this file compares Type
        ''' against them. Type starts as an empty string, accepts any string, listed here or not,
        ''' and Equals compares whatever is stored.
        ''' </summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"    ' トリガー
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"    ' トリガー
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"    ' トリガー
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"    ' トリガー
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"    ' トリガー
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"    ' トリガー
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"    ' トリガー
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"    ' トリガー
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"    ' トリガー
#End Region

#Region "コンストラクタ"
        ' デフォルトコンストラクタ
        Public Sub New()
            ' Copy and Equals call members on Type, ValueStr, ValueList and ValueMinMax without
            ' checking for Nothing, so they depend on every reference member being created here
            ' rather than left Nothing.
            MyBase.New()
            ' 初期化
            myType = ""
            myValueStr = ""
            myValueList = New CValueList
            myValueMinMax = New CValueMinMax
            myValueInt = 0
        End Sub

#End Region

#Region "プロパティ"
        ' 制約情報ID
        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>
        ''' Backing field for Type; it is compared first in Equals, so a differing type
        ''' short-circuits the rest of the comparison.
        ''' </summary>
        Private myType As String

        ' バリュー(String)
        Public Property ValueStr() As String
            Get
                Return (myValueStr)
            End Get
            Set(ByVal Value As String)
                myValueStr = Value
            End Set
        End Property
        Private myValueStr As String

        ' バリュー(ValueList)
        Public Property ValueList() As CValueList
            Get
                Return (myValueList)
            End Get
            Set(ByVal Value As CValueList)
                myValueList = Value
            End Set
        End Property
        Private myValueList As CValueList

        ' バリュー(ValueMinMax)
        Public Property ValueMinMax() As CValueMinMax
            Get
                Return (myValueMinMax)
            End Get
            Set(ByVal Value As CValueMinMax)
                myValueMinMax = Value
            End Set
        End Property
        Private myValueMinMax As CValueMinMax

        ' バリュー(long)
        Public Property ValueInt() As Long
            Get
                Return (myValueInt)
            End Get
            Set(ByVal Value As Long)
                myValueInt = Value
            End Set
        End Property
        ''' <summary>
        ''' Holds a 64-bit value. Unlike the other slots it needs no object, so it defaults to 0 and
        ''' is copied by value.
        ''' </summary>
        Private myValueInt As Long

#End Region

#Region "メソッド"
        ' コピーの生成
        Public Function Copy() As CTriggerInf
            ' 新しいオブジェクトを生成
            Dim objInfo As New CTriggerInf
            ' プロパティをコピー

            objInfo.Type = Me.Type
            ' Strings are immutable in .NET, so the copy can share the same string reference
            ' without either object affecting the other.
            objInfo.ValueStr = Me.ValueStr
            ' CValueList.Copy builds a new list and copies each CValueInf in turn, so adding,
            ' removing or replacing items in the copy leaves this object's list unchanged.
            objInfo.ValueList = Me.ValueList.Copy()
            ' A new CValueMinMax is made so that setting Min or Max on the copy does not change
            ' this object's range.
            objInfo.ValueMinMax = Me.ValueMinMax.Copy()
            objInfo.ValueInt = Me.ValueInt

            Return (objInfo)
        End Function

        ' 等値比較
        Public Function Equals(ByVal objInfo As CTriggerInf) As Boolean

            ' Members are compared in the order Type, ValueStr, ValueList, ValueMinMax, ValueInt,
            ' and the first mismatch returns False without checking the remaining members.
            With objInfo
                ' プロパティを比較
                If Not (Me.Type.Equals(.Type)) Then
                    Return (False)
                End If
                If Not (Me.ValueStr.Equals(.ValueStr)) Then
                    Return (False)
                End If
                ' Delegates to CValueList.Equals, which needs the same item count and pairwise
                ' equal items in the same order.
                If Not (Me.ValueList.Equals(.ValueList)) Then
                    Return (False)
                End If
                If Not (Me.ValueMinMax.Equals(.ValueMinMax)) Then
                    Return (False)
                End If
                ' Long.Equals compares values, so 5 and 5 match regardless of which objects hold
                ' them.
                If Not (Me.ValueInt.Equals(.ValueInt)) Then
                    Return (False)
                End If
            End With

            ' すべてのプロパティが等しい場合のみ、
            ' オブジェクトは等値とみなされる
            Return (True)

        End Function
#End Region

    End Class
#End Region

#Region "制約の値1件"
    ' 制約の値1件
    <Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Constraints")> _
    Public Class CValueInf

        ' デフォルトコンストラクタ
        Public Sub New()
            ' TargetValue is created here so that Copy and Equals can call into it on a freshly
            ' constructed or deserialized item.
            MyBase.New()
            ' 初期化
            myTargetValue = New CTargetValue
        End Sub

        ' 対象の値
        Public Property TargetValue() As CTargetValue
            Get
                Return (myTargetValue)
            End Get
            Set(ByVal Value As CTargetValue)
                myTargetValue = Value
            End Set
        End Property
        Private myTargetValue As CTargetValue

        ' コピーの生成
        Public Function Copy() As CValueInf
            ' 新しいオブジェクトを生成
            Dim objInfo As New CValueInf
            ' プロパティをコピー
            objInfo.TargetValue = Me.TargetValue.Copy()

            Return (objInfo)
        End Function

        ' 等値比較
        Public Function Equals(ByVal objInfo As CValueInf) As Boolean

            ' TargetValue is the only member, so equality rests entirely on CTargetValue.Equals.
            With objInfo
                ' プロパティを比較
                If Not (Me.TargetValue.Equals(.TargetValue)) Then
                    Return (False)
                End If
            End With

            ' すべてのプロパティが等しい場合のみ、
            ' オブジェクトは等値とみなされる
            Return (True)

        End Function

    End Class
#End Region

#Region "制約の値リスト"
    '-------------------------------------------------------------------------------
    ' 制約の値リスト
    '-------------------------------------------------------------------------------
    <Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Constraints")> _
    Public Class CValueList
        Inherits CollectionBase

#Region "コンストラクタ"
        '-----------------------------------------------------------------------------
        ' デフォルトコンストラクタ
        '-----------------------------------------------------------------------------
        Public Sub New()
            MyBase.New()
            ' CValueList を構成する項目の初期化は不要です。
            ' メンバーを持っていないため。
        End Sub

#End Region

#Region "プロパティ"
        '-----------------------------------------------------------------------------
        '項目の設定/取得（インデクサー）
        '-----------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CValueInf
            Get
                ' The cast assumes each stored element is a CValueInf, which the typed Add and
                ' Insert maintain. An index outside 0 to Count - 1 throws
                ' ArgumentOutOfRangeException from the underlying list.
                Return (CType(List(index), CValueInf))
            End Get
            Set(ByVal Value As CValueInf)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        '-----------------------------------------------------------------------------
        '項目の追加
        '-----------------------------------------------------------------------------
        Public Function Add(ByVal value As CValueInf) As Integer
            ' Returns the new item's index, which equals the previous Count. For example, adding
            ' to a list of 2 items returns 2. The same object may be added more than once.
            Return (List.Add(value))
        End Function

        '-----------------------------------------------------------------------------
        '項目のインデックスの取得
        '-----------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CValueInf) As Integer
            ' IndexOf, Remove and Contains rely on the list's own matching through Object.Equals,
            ' which CValueInf does not override. They therefore find an item only by reference,
            ' not by the value comparison in CValueInf.Equals, and IndexOf gives -1 when there is
            ' no match.
            Return (List.IndexOf(value))
        End Function

        '-----------------------------------------------------------------------------
        '指定した列に項目を挿入
        '-----------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            ' Index may range from 0 to Count; passing Count appends the item at the end.
            List.Insert(index, value)
        End Sub

        '-----------------------------------------------------------------------------
        '項目を削除
        '-----------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CValueInf)
            ' Matches by reference as IndexOf does. CollectionBase raises an ArgumentException
            ' when the item is not in the list.
            List.Remove(value)
        End Sub

        ' 指定した項目が含まれているかを調べる。
        Public Function Contains(ByVal value As CValueInf) As Boolean
            Return (List.Contains(value))
        End Function

        '-----------------------------------------------------------------------------
        'コピーの生成
        '-----------------------------------------------------------------------------
        Public Function Copy() As CValueList
            ' 新しいオブジェクトを生成
            Dim newList As New CValueList()
            ' 配列のコピー
            Dim index As Integer
            ' For an empty list Count - 1 is -1, so the loop body never runs and an empty
            ' CValueList is returned.
            For index = 0 To Count - 1
                ' オブジェクトのコピーをコレクションに追加
                newList.Add(Me.Item(index).Copy())
            Next

            Return (newList)
        End Function

        '-----------------------------------------------------------------------------
        '等値比較
        '-----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CValueList) As Boolean
            ' 比較対象がnullまたは、配列数が異なる場合は等値ではない。
            If (objInfo Is Nothing) OrElse (objInfo.Count <> Me.Count) Then
                Return False
            End If
            ' 配列の比較
            Dim index As Integer
            ' Items are compared position by position, so lists holding the same items in a
            ' different order, such as [A, B] and [B, A], are not equal.
            For index = 0 To Count - 1
                ' The argument list's item is the receiver here, so CValueInf.Equals runs on the
                ' other list's element with this list's element as its argument.
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then
                    ' 項目が異なることが見つかった場合、等値ではない。
                    Return (False)
                End If
            Next

            ' すべての項目が等しい場合のみ、
            ' オブジェクトは等値とみなされる
            Return (True)

        End Function

#End Region

    End Class
#End Region

#Region "制約の値範囲"
    ' 制約の値範囲
    <Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Constraints")> _
    Public Class CValueMinMax

        ' デフォルトコンストラクタ
        Public Sub New()
            ' Both bounds start at 0, and nothing in this class checks that Min is no greater than
            ' Max.
            MyBase.New()
            ' 初期化
            myMin = 0
            myMax = 0
        End Sub

        ' Min
        Public Property Min() As Long
            Get
                Return (myMin)
            End Get
            Set(ByVal Value As Long)
                myMin = Value
            End Set
        End Property
        Private myMin As Long

        ' Max
        Public Property Max() As Long
            Get
                Return (myMax)
            End Get
            Set(ByVal Value As Long)
                myMax = Value
            End Set
        End Property
        Private myMax As Long

        ' コピーの生成
        Public Function Copy() As CValueMinMax
            ' 新しいオブジェクトを生成
            Dim objInfo As New CValueMinMax
            ' プロパティをコピー
            objInfo.Min = Me.Min
            objInfo.Max = Me.Max

            Return (objInfo)
        End Function

        ' 等値比較
        Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean

            ' Min and Max are compared as Long values, so the ranges 1 to 10 and 1 to 11 differ at
            ' Max.
            With objInfo
                ' プロパティを比較
                If Not (Me.Min.Equals(.Min)) Then
                    Return (False)
                End If
                If Not (Me.Max.Equals(.Max)) Then
                    Return (False)
                End If
            End With

            ' すべてのプロパティが等しい場合のみ、
            ' オブジェクトは等値とみなされる
            Return (True)

        End Function

    End Class
#End Region

#Region "XMLバージョン"
    ' XMLバージョン
    <Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.Constraints")> _
    Public Class CXmlVersion

        ' デフォルトコンストラクタ
        Public Sub New()
            MyBase.New()
            ' 初期化
            myMajor = 0
            myMinor = 0
        End Sub

        Public Property Major() As Integer
            Get
                Return (myMajor)
            End Get
            Set(ByVal Value As Integer)
                myMajor = Value
            End Set
        End Property
        Private myMajor As Integer

        Public Property Minor() As Integer
            Get
                Return (myMinor)
            End Get
            Set(ByVal Value As Integer)
                myMinor = Value
            End Set
        End Property
        Private myMinor As Integer

        ' コピーの生成
        Public Function Copy() As CXmlVersion
            ' 新しいオブジェクトを生成
            Dim objInfo As New CXmlVersion
            ' プロパティをコピー
            objInfo.Major = Me.Major
            objInfo.Minor = Me.Minor

            Return (objInfo)
        End Function

        ' 等値比較
        Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean

            ' Only reports equal or not equal. There is no ordering, so this cannot tell whether
            ' version 1.2 comes before 1.3.
            With objInfo
                ' プロパティを比較
                If Not (Me.Major.Equals(.Major)) Then
                    Return (False)
                End If
                If Not (Me.Minor.Equals(.Minor)) Then
                    Return (False)
                End If
            End With

            ' すべてのプロパティが等しい場合のみ、
            ' オブジェクトは等値とみなされる
            Return (True)

        End Function

    End Class
#End Region

End Namespace
