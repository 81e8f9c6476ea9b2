' Defines XML-serializable value objects for device constraints. The central one is a constraint
' record (CTriggerInf) that carries a type string plus a single string, a list of values, a
' min/max pair and a 64-bit integer. Alongside it are the value wrapper and ordered list that fill
' it, and a major/minor version pair. Every class follows one pattern: private fields behind
' public get/set properties, a Copy that builds a fresh instance field by field, and a typed
' Equals that compares field by field and returns False at the first difference. Copy and Equals
' recurse through nested objects, so CTriggerInf.Copy reaches down through CValueList and
' CValueInf to CTargetValue and yields a tree that shares no mutable object with the source. The
' XmlType attributes put every type in one shared XML namespace for XmlSerializer.
Imports System.Xml.Serialization
Namespace Constraints
''' <summary>
''' 対象値
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV401.Device.Constraints")> _
Public Class CTargetValue
#Region "Declaration"
    ''' <summary>
    ''' Starts as an empty string rather than Nothing because Equals calls Value.Equals on it, so
    ''' Value must stay non-Nothing for comparisons to work.
    ''' </summary>
    Private myValue As String = ""
#End Region
#Region "Property"
    ''' <summary>
    ''' タグの値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Value() As String
        Get
            Return myValue
        End Get
        Set(ByVal Value As String)
            myValue = Value
        End Set
    End Property
#End Region
#Region "Method"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTargetValue
        Dim rtnObj As New CTargetValue
        With rtnObj
            ' Strings are immutable, so handing over the same reference still leaves the copy
            ' independent of this instance.
            .Value = Me.Value
        End With
        Return rtnObj
    End Function

    ''' <summary>
    ''' [Argument Compared]と比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>True:同じ　False:異なる</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CTargetValue) As Boolean

        With objInfo
            ' String.Equals is ordinal and case-sensitive, so "abc" and "ABC" differ. objInfo must
            ' not be Nothing because the With block reads its Value directly.
            If Not Me.Value.Equals(.Value) Then Return False
        End With

        Return True

    End Function
#End Region
End Class

''' <summary>
''' 制約情報
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV401.Device.Constraints")> _
Public Class CTriggerInf
    ''' <summary>
    ''' 制約なし
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
    ''' <summary>
    ''' 以下
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
    ''' <summary>
    ''' 未満
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
    ''' <summary>
    ''' 以上
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
    ''' <summary>
    ''' 初過
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
    ''' <summary>
    ''' 以上　かつ　未満
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
    ''' <summary>
    ''' 初過　かつ　以下
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
    ''' <summary>
    ''' 指定された値に一致
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"
    ''' <summary>
    ''' いずれかの値に一致
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
    ''' <summary>
    ''' 全ての値に一致
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"

#Region "Declaration"
    ''' <summary>
    ''' Holds the constraint kind. The setter accepts any string, and nothing in this class checks
    ''' it against the TYPE_CONSTRAINT_ constants.
    ''' </summary>
    Private myType As String = ""
    Private myValueStr As String = ""
    ''' <summary>
    ''' The list and the min/max pair are created up front so that Copy and Equals can call into
    ''' them on a new instance without Nothing checks.
    ''' </summary>
    Private myValueList As New CValueList
    Private myValueMinMax As New CValueMinMax
    ''' <summary>
    ''' Defaults to 0 and is copied and compared like the other fields whatever Type holds.
    ''' </summary>
    Private myValueInt As Int64 = 0
#End Region
#Region "Property"
    ''' <summary>
    ''' 制限内容
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property
    ''' <summary>
    ''' タグの値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ValueStr() As String
        Get
            Return myValueStr
        End Get
        Set(ByVal Value As String)
            myValueStr = Value
        End Set
    End Property
    ''' <summary>
    ''' タグの値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ValueList() As CValueList
        Get
            Return myValueList
        End Get
        Set(ByVal Value As CValueList)
            myValueList = Value
        End Set
    End Property
    ''' <summary>
    ''' タグの値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ValueMinMax() As CValueMinMax
        Get
            Return myValueMinMax
        End Get
        Set(ByVal Value As CValueMinMax)
            myValueMinMax = Value
        End Set
    End Property
    ''' <summary>
    ''' タグの値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ValueInt() As Int64
        Get
            Return myValueInt
        End Get
        Set(ByVal Value As Int64)
            myValueInt = Value
        End Set
    End Property
#End Region
#Region "Method"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTriggerInf
        Dim rtnObj As New CTriggerInf
        With rtnObj
            .Type = Me.Type
            .ValueStr = Me.ValueStr
            ' All five fields are copied regardless of Type. The list and the min/max pair go
            ' through their own Copy, so the clone shares neither object with this one.
            .ValueList = Me.ValueList.Copy
            .ValueMinMax = Me.ValueMinMax.Copy
            .ValueInt = Me.ValueInt
        End With
        Return rtnObj
    End Function

    ''' <summary>
    ''' [Argument Compared]と比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>True:同じ　False:異なる</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CTriggerInf) As Boolean

        With objInfo
            ' Every field takes part regardless of Type. Two CONSTRAINT_TYPE_VALUE constraints
            ' therefore still differ if their ValueMinMax holds different numbers. Type and
            ' ValueStr must not be Nothing, and objInfo must not be Nothing either.
            If Not Me.Type.Equals(.Type) Then Return False
            If Not Me.ValueStr.Equals(.ValueStr) Then Return False
            ' Goes to CValueList.Equals, which compares the two lists element by element in order.
            If Not Me.ValueList.Equals(.ValueList) Then Return False
            If Not Me.ValueMinMax.Equals(.ValueMinMax) Then Return False
            If Not Me.ValueInt.Equals(.ValueInt) Then Return False
        End With

        Return True

    End Function
#End Region
End Class

''' <summary>
''' 値
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV401.Device.Constraints")> _
Public Class CValueInf
#Region "Declaration"
    ''' <summary>
    ''' Created up front so Copy and Equals can reach TargetValue on a new instance.
    ''' </summary>
    Private myTargetValue As New CTargetValue
#End Region
#Region "Property"
    ''' <summary>
    ''' タグの値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TargetValue() As CTargetValue
        Get
            Return myTargetValue
        End Get
        Set(ByVal Value As CTargetValue)
            myTargetValue = Value
        End Set
    End Property
#End Region
#Region "Method"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CValueInf
        Dim rtnObj As New CValueInf
        With rtnObj
            ' Clones the wrapped value through CTargetValue.Copy, so the two objects do not share
            ' a CTargetValue.
            .TargetValue = Me.TargetValue.Copy
        End With
        Return rtnObj
    End Function

    ''' <summary>
    ''' [Argument Compared]と比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>True:同じ　False:異なる</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CValueInf) As Boolean

        With objInfo
            ' Delegates to CTargetValue.Equals, which compares the Value strings ordinally.
            If Not Me.TargetValue.Equals(.TargetValue) Then Return False
        End With

        Return True

    End Function
#End Region
End Class

''' <summary>
''' 値
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV401.Device.Constraints")> _
Public Class CValueList
    Inherits CollectionBase
#Region "Property"
    ''' <summary>
    ''' Casts from CollectionBase's untyped inner list. An index outside 0 to Count - 1 raises
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CValueInf
        Get
            Return CType(List.Item(index), CValueInf)
        End Get
        Set(ByVal Value As CValueInf)
            ' CollectionBase rejects Nothing here, and in Add and Insert, with
            ' ArgumentNullException. Every stored element is therefore non-Nothing, which Copy and
            ' Equals rely on.
            List.Item(index) = Value
        End Set
    End Property

#End Region
#Region "Method"
    Public Function Add(ByVal value As CValueInf) As Integer
        ' Returns the position the item took, for example 0 when adding to an empty list.
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CValueInf) As Integer
        ' The search uses Object.Equals, which CValueInf does not override. It therefore finds
        ' only the same instance, not a value-equal copy, and returns -1 otherwise.
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CValueInf)
        ' Matches by instance like IndexOf. CollectionBase throws ArgumentException when the
        ' instance is not in the list.
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CValueInf) As Boolean
        ' True only for the same instance, not for a CValueInf whose Equals would report it equal.
        Return List.Contains(value)
    End Function
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CValueList
        Dim rtnObj As New CValueList
        For i As Integer = 0 To Me.Count - 1
            ' Clones each element through CValueInf.Copy and keeps the order. An empty list yields
            ' a new empty list.
            rtnObj.Add(Me.Item(i).Copy)
        Next
        Return rtnObj
    End Function

    ''' <summary>
    ''' [Argument Compared]と比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>True:同じ　False:異なる</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CValueList) As Boolean

        ' A Nothing argument counts as different rather than raising an exception.
        If objInfo Is Nothing Then Return False
        ' A count mismatch returns before any element is visited.
        If objInfo.Count <> Me.Count Then Return False
        For i As Integer = 0 To Me.Count - 1
            ' Pairs elements by index, so [a, b] against [b, a] gives False even with the same
            ' contents. Two empty lists compare equal.
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
        Next
        Return True
    End Function
#End Region
End Class

''' <summary>
''' 値
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV401.Device.Constraints")> _
Public Class CValueMinMax
#Region "Declaration"
    ''' <summary>
    ''' Both bounds default to 0, and the setters accept any Int64, including a Min greater than
    ''' Max. No ordering between them is enforced here.
    ''' </summary>
    Private myMin As Int64 = 0
    Private myMax As Int64 = 0

#End Region

#Region "Property"
    ''' <summary>
    ''' 値Min [0 - ]
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Min() As Int64
        Get
            Return myMin
        End Get
        Set(ByVal Value As Int64)
            myMin = Value
        End Set
    End Property
    ''' <summary>
    ''' 値Max [0 - ]
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Max() As Int64
        Get
            Return myMax
        End Get
        Set(ByVal Value As Int64)
            myMax = Value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CValueMinMax
        Dim rtnObj As New CValueMinMax
        With rtnObj
            ' Int64 values are copied by value, so the clone is fully independent.
            .Min = Me.Min
            .Max = Me.Max
        End With
        Return rtnObj
    End Function

    ''' <summary>
    ''' [Argument Compared]と比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>True:同じ　False:異なる</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean

        With objInfo
            ' Both bounds must match exactly: Min 1 Max 5 against Min 1 Max 6 gives False at the
            ' Max check.
            If Not Me.Min.Equals(.Min) Then Return False
            If Not Me.Max.Equals(.Max) Then Return False
        End With

        Return True

    End Function
#End Region
End Class

''' <summary>
''' Xmlバージョン
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV401.Device.Constraints")> _
Public Class CXmlVersion
#Region "Declaration"
    ''' <summary>
    ''' Both parts default to 0, so a new instance is version 0.0.
    ''' </summary>
    Private myMajor As Int32 = 0
    Private myMinor As Int32 = 0
#End Region

#Region "Property"
    ''' <summary>
    ''' メジャーバージョン
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Major() As Int32
        Get
            Return myMajor
        End Get
        Set(ByVal Value As Int32)
            myMajor = Value
        End Set
    End Property
    ''' <summary>
    ''' マイナーバージョン
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Minor() As Int32
        Get
            Return myMinor
        End Get
        Set(ByVal Value As Int32)
            myMinor = Value
        End Set
    End Property
#End Region
#Region "Method"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CXmlVersion
        Dim rtnObj As New CXmlVersion
        With rtnObj
            ' Plain value copy of both Int32 parts.
            .Major = Me.Major
            .Minor = Me.Minor
        End With
        Return rtnObj
    End Function

    ''' <summary>
    ''' [Argument Compared]と比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>True:同じ　False:異なる</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean

        With objInfo
            ' Exact match on both parts only. This class offers no ordering, so Major 4 Minor 1
            ' against Major 4 Minor 2 yields False without saying which is newer.
            If Not Me.Major.Equals(.Major) Then Return False
            If Not Me.Minor.Equals(.Minor) Then Return False
        End With

        Return True

    End Function
#End Region
End Class
End Namespace
