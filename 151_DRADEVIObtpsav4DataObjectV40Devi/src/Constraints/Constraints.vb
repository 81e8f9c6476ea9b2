' Plain data holders for device constraint rules, laid out for XML serialization under the
' DataObjectV40.Device.Constraints namespace. A CTargetInf or CTriggerInf carries a Type string
' plus one value slot for each kind: a single string, a CValueList of CValueInf wrappers around
' CTargetValue strings, a CValueMinMax range and an Int64; CTargetList collects CTargetInf
' entries. Each class deep-copies itself through Copy, which calls Copy on every nested object.
' Each class also compares itself field by field through a typed Equals overload, which the list
' classes call element by element in order. Constructors fill every slot with an empty string,
' zero or a new empty object, so Copy and Equals can reach nested members without checking for
' Nothing as long as callers never assign Nothing.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization


Namespace Constraints

    ''' <summary>
    ''' 制約条件情報の種類を保持するクラスです。
    ''' </summary>
    ''' <remarks>制約条件情報を管理します。</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV40.Device.Constraints")> _
    Public Class CTargetInf

        ' Declaration
        ''' <summary>
        ''' ターゲットキー
        ''' </summary>
        Private myTargetKey As String
        ''' <summary>
        ''' Valueタイプ
        ''' </summary>
        Private myType As String
        ''' <summary>
        ''' Valueタイプが値の場合、値
        ''' </summary>
        Private myValueStr As String
        ''' <summary>
        ''' Valueタイプがリストの場合、候補リスト
        ''' </summary>
        Private myValueList As CValueList
        ''' <summary>
        ''' Valueタイプが整数の場合、最小値と最大値
        ''' </summary>
        Private myValueMinMax As CValueMinMax
        ''' <summary>
        ''' Valueタイプが整数の場合、値
        ''' </summary>
        Private myValueInt As Int64

        ''' <summary>
        ''' 復旧ターゲットキー
        ''' </summary>
        Private myRecover As String



        '' <constants group="Condition Type">
        ''' <summary>制約条件の種別 [コンフィグレーション条件 & 値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 < 最大値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 < 最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 < 最大値<=最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 <= 最大値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 <= 最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 <= 最大値<=最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 NOT Key=Value]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 OR Key=Value]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 Key=Value]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"
        '' </constants>


        ' Property
        Public Property TargetKey() As String
            Get
                Return myTargetKey
            End Get
            Set(ByVal Value As String)
                myTargetKey = Value
            End Set
        End Property
        ''' <summary>
        ''' Type is a free string: nothing in this class checks it against the TYPE_CONSTRAINT_
        ''' constants above, and this class never reads Type to choose which Value slot applies.
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property ValueStr() As String
            Get
                Return myValueStr
            End Get
            Set(ByVal Value As String)
                myValueStr = Value
            End Set
        End Property
        Public Property ValueList() As CValueList
            Get
                Return myValueList
            End Get
            Set(ByVal Value As CValueList)
                myValueList = Value
            End Set
        End Property
        Public Property ValueMinMax() As CValueMinMax
            Get
                Return myValueMinMax
            End Get
            Set(ByVal Value As CValueMinMax)
                myValueMinMax = Value
            End Set
        End Property
        ''' <summary>
        ''' ValueInt keeps its value, 0 by default, whatever Type says, so it is copied and compared
        ''' even when another slot is the one in use.
        ''' </summary>
        Public Property ValueInt() As Int64
            Get
                Return myValueInt
            End Get
            Set(ByVal Value As Int64)
                myValueInt = Value
            End Set
        End Property
        Public Property Recover() As String
            Get
                Return myRecover
            End Get
            Set(ByVal Value As String)
                myRecover = Value
            End Set
        End Property

        ' Constructor
        Public Sub New()
            ' Every reference field starts non-Nothing: strings as empty and nested objects as new
            ' empty instances. Copy and Equals dereference all of them, so replacing one with
            ' Nothing through a property makes those calls throw a NullReferenceException.
            myTargetKey = ""
            myType = ""
            myValueStr = ""
            myValueList = New CValueList
            myValueMinMax = New CValueMinMax
            myValueInt = 0
            myRecover = ""
        End Sub

        ' Method
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CTargetInf
            ' Strings and the Int64 are assigned directly, since strings are immutable. The list
            ' and the range get fresh copies, so editing the copy never changes this object.
            Dim Info As New CTargetInf

            With Info
                .TargetKey = TargetKey
                .Type = Type
                .ValueStr = ValueStr
                ' ValueList.Copy also copies each CValueInf, so for a list of two values the copy
                ' holds two new CValueInf objects, not the originals.
                .ValueList = ValueList.Copy
                .ValueMinMax = ValueMinMax.Copy
                .ValueInt = ValueInt
                .Recover = Recover
            End With

            Copy = Info
        End Function
        ''' <summary>
        ''' 指定された CTargetInfオブジェクトと等しいかどうかを表します。
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
            ' objInfo must not be Nothing, because its members are read directly. Fields are
            ' compared in declaration order and the first difference returns False. String.Equals
            ' compares ordinally, so "Abc" and "abc" differ.
            With objInfo
                If TargetKey.Equals(.TargetKey) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If ValueStr.Equals(.ValueStr) = False Then Return False
                ' This calls CValueList.Equals, which compares the count and then each element by
                ' position, so the same values in a different order are unequal.
                If ValueList.Equals(.ValueList) = False Then Return False
                If ValueMinMax.Equals(.ValueMinMax) = False Then Return False
                ' The Int64 values are compared by value: 5 against 5 passes, and 5 against 6
                ' returns False.
                If ValueInt.Equals(.ValueInt) = False Then Return False
                If Recover.Equals(.Recover) = False Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' CTargetListクラスの定義を宣言します。
    ''' </summary>
    ''' <remarks>CTargetInfのコレクションを返します。</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV40.Device.Constraints")> _
    Public Class CTargetList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Typed wrapper over CollectionBase: every member forwards to the inner List, and Item
        ''' casts the stored object back to CTargetInf.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CTargetInf
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the inner
                ' list.
                Item = CType(Me.List(index), CTargetInf)
            End Get
            Set(ByVal Value As CTargetInf)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTargetInf) As Integer
            ' Returns the position the item was stored at, which equals the Count before the add.
            Add = Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CTargetInf) As Integer
            ' IndexOf, Contains and Remove go through Object.Equals, which the typed Equals
            ' overload does not override. They therefore match only the same instance, and a
            ' field-equal copy is not found.
            IndexOf = Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTargetInf)
            ' Removing an instance that is not in the list throws ArgumentException, as
            ' CollectionBase does for a missing value.
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTargetInf) As Boolean
            ' If value is found in the list, Contains returns True.
            Contains = Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CTargetList
            Dim Info As New CTargetList

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each element is copied through CTargetInf.Copy, so the new list shares no
                ' element with this one. An empty list yields an empty copy.
                Info.Add(Me(i).Copy)
            Next

            Copy = Info
        End Function

        ''' <summary>
        ''' 指定された CTargetListオブジェクトと等しいかどうかを表します。
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
            ' A Nothing argument is answered with False rather than an exception.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Unequal counts return False before any element is visited. Two empty lists are
            ' equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' The comparison is positional: [A, B] against [B, A] fails at index 0 even though
                ' both lists hold the same entries.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class
    ''' <summary>
    ''' CTargetValueクラスの定義を宣言します。
    ''' </summary>
    ''' <remarks>CTargetValueを返します。</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV40.Device.Constraints")> _
    Public Class CTargetValue

        ' Declaration
        Private myValue As String

        ' Property
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        ' Constructor
        Public Sub New()
            ' Value starts as an empty string, and Equals relies on that because it calls
            ' Value.Equals directly.
            myValue = ""
        End Sub

        ' Method
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CTargetValue
            Dim Info As New CTargetValue

            With Info
                .Value = Value
            End With

            Copy = Info
        End Function
        ''' <summary>
        ''' 指定された CTargetValueオブジェクトと等しいかどうかを表します。
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
            With objInfo
                ' Ordinal string comparison. objInfo must not be Nothing.
                If Value.Equals(.Value) = False Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' CTriggerInfクラスの定義を宣言します。
    ''' </summary>
    ''' <remarks>CTriggerInfを返します。</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV40.Device.Constraints")> _
    Public Class CTriggerInf

        ' Declaration
        ''' <summary>
        ''' Valueタイプ
        ''' </summary>
        Private myType As String
        ''' <summary>
        ''' Valueタイプが値の場合、値
        ''' </summary>
        Private myValueStr As String
        ''' <summary>
        ''' Valueタイプがリストの場合、候補リスト
        ''' </summary>
        Private myValueList As CValueList
        ''' <summary>
        ''' Valueタイプが整数の場合、最小値と最大値
        ''' </summary>
        Private myValueMinMax As CValueMinMax
        ''' <summary>
        ''' Valueタイプが整数の場合、値
        ''' </summary>
        Private myValueInt As Int64

        ' <constants group="Condition Type">
        ''' <summary>制約条件の種別 [コンフィグレーション条件 & 値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 < 最大値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 < 最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 < 最大値<=最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 <= 最大値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 <= 最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 <= 最大値<=最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 NOT Key=Value]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 OR Key=Value]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 Key=Value]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"
        ' </constants>

        ' Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property ValueStr() As String
            Get
                Return myValueStr
            End Get
            Set(ByVal Value As String)
                myValueStr = Value
            End Set
        End Property
        Public Property ValueList() As CValueList
            Get
                Return myValueList
            End Get
            Set(ByVal Value As CValueList)
                myValueList = Value
            End Set
        End Property
        Public Property ValueMinMax() As CValueMinMax
            Get
                Return myValueMinMax
            End Get
            Set(ByVal Value As CValueMinMax)
                myValueMinMax = Value
            End Set
        End Property
        Public Property ValueInt() As Int64
            Get
                Return myValueInt
            End Get
            Set(ByVal Value As Int64)
                myValueInt = Value
            End Set
        End Property

        ' Constructor
        Public Sub New()
            ' Same slots as CTargetInf without TargetKey and Recover. The constants above carry
            ' the same string values as CTargetInf's, so a Type string reads the same in both
            ' classes. Every reference slot starts non-Nothing so that Copy and Equals can
            ' dereference it.
            myType = ""
            myValueStr = ""
            myValueList = New CValueList
            myValueMinMax = New CValueMinMax
            myValueInt = 0
        End Sub

        ' Method
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CTriggerInf
            Dim Info As New CTriggerInf

            With Info
                .Type = Type
                .ValueStr = ValueStr
                ' The nested list and range are copied, not shared, so the two triggers can be
                ' edited independently.
                .ValueList = ValueList.Copy
                .ValueMinMax = ValueMinMax.Copy
                .ValueInt = ValueInt
            End With

            Copy = Info
        End Function
        ''' <summary>
        ''' 指定された CTriggerInfオブジェクトと等しいかどうかを表します。
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
            ' Compares the five fields in order and stops at the first difference. objInfo must
            ' not be Nothing.
            With objInfo
                If Type.Equals(.Type) = False Then Return False
                If ValueStr.Equals(.ValueStr) = False Then Return False
                If ValueList.Equals(.ValueList) = False Then Return False
                If ValueMinMax.Equals(.ValueMinMax) = False Then Return False
                If ValueInt.Equals(.ValueInt) = False Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' ValueInfクラスの定義を宣言します。
    ''' </summary>
    ''' <remarks>ValueInfを返します。</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV40.Device.Constraints")> _
    Public Class CValueInf

        ' Declaration
        Private myTargetValue As CTargetValue

        ' Property
        Public Property TargetValue() As CTargetValue
            Get
                Return myTargetValue
            End Get
            Set(ByVal Value As CTargetValue)
                myTargetValue = Value
            End Set
        End Property

        ' Constructor
        Public Sub New()
            ' The wrapped CTargetValue is created here, so TargetValue.Copy and TargetValue.Equals
            ' always have an object to call until a caller assigns Nothing.
            myTargetValue = New CTargetValue
        End Sub

        ' Method
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CValueInf
            Dim Info As New CValueInf

            With Info
                ' Copies the wrapped CTargetValue, so the two CValueInf objects hold separate
                ' string holders.
                .TargetValue = TargetValue.Copy
            End With

            Copy = Info
        End Function
        ''' <summary>
        ''' 指定された CValueInfオブジェクトと等しいかどうかを表します。
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
            With objInfo
                ' Delegates to CTargetValue.Equals, so two distinct CValueInf instances that both
                ' hold "1" are equal.
                If TargetValue.Equals(.TargetValue) = False Then Return False
            End With

            Return True
        End Function
    End Class
    ''' <summary>
    ''' CValueListクラスの定義を宣言します。
    ''' </summary>
    ''' <remarks>CValueInfのコレクションを返します。</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV40.Device.Constraints")> _
    Public Class CValueList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Same CollectionBase forwarding as CTargetList, typed to CValueInf. IndexOf, Contains and
        ''' Remove likewise match by instance, not by Equals.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CValueInf
            Get
                Item = CType(Me.List(index), CValueInf)
            End Get
            Set(ByVal Value As CValueInf)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CValueInf) As Integer
            Add = Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CValueInf) As Integer
            IndexOf = Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CValueInf)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CValueInf) As Boolean
            ' If value is found in the list, Contains returns True.
            Contains = Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CValueList
            Dim Info As New CValueList

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Elements are copied through CValueInf.Copy, giving each copy its own
                ' CTargetValue.
                Info.Add(Me(i).Copy)
            Next

            Copy = Info
        End Function
        ''' <summary>
        ''' 指定された CValueListオブジェクトと等しいかどうかを表します。
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CValueList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Example: for lists holding "1","2" and "1","3", index 0 passes and index 1
                ' returns False.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class

    ''' <summary>
    ''' ValueMinMaxクラスの定義を宣言します。
    ''' </summary>
    ''' <remarks>ValueMinMaxを返します。</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV40.Device.Constraints")> _
    Public Class CValueMinMax

        ' Declaration
        ''' <summary>
        ''' 最小値
        ''' </summary>
        Private myMin As Int64
        ''' <summary>
        ''' 最大値
        ''' </summary>
        Private myMax As Int64

        ' Property
        Public Property Min() As Int64
            Get
                Return myMin
            End Get
            Set(ByVal Value As Int64)
                myMin = Value
            End Set
        End Property
        Public Property Max() As Int64
            Get
                Return myMax
            End Get
            Set(ByVal Value As Int64)
                myMax = Value
            End Set
        End Property

        ' Constructor
        Public Sub New()
            ' Both bounds start at 0. This class does not require Min to be at most Max, so Min 10
            ' with Max 5 is stored as given.
            myMin = 0
            myMax = 0
        End Sub

        ' Method
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CValueMinMax
            Dim Info As New CValueMinMax

            With Info
                .Min = Min
                .Max = Max
            End With

            Copy = Info
        End Function
        ''' <summary>
        ''' 指定された CValueMinMaxオブジェクトと等しいかどうかを表します。
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
            With objInfo
                ' Example: 0..10 against 0..10 is True, while 0..10 against 0..11 passes Min and
                ' fails at Max.
                If Min.Equals(.Min) = False Then Return False
                If Max.Equals(.Max) = False Then Return False
            End With

            Return True
        End Function
    End Class
    ''' <summary>
    ''' Major and minor version pair, defaulting to 0 and 0, with the same Copy and Equals pattern
    ''' as the classes above.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV40.Device.Constraints")> _
    Public Class CXmlVersion

        ' Declaration
        Private myMajor As Integer
        Private myMinor As Integer

        ' Property
        Public Property Major() As Integer
            Get
                Return myMajor
            End Get
            Set(ByVal Value As Integer)
                myMajor = Value
            End Set
        End Property
        Public Property Minor() As Integer
            Get
                Return myMinor
            End Get
            Set(ByVal Value As Integer)
                myMinor = Value
            End Set
        End Property

        ' Constructor
        Public Sub New()
            myMajor = 0
            myMinor = 0
        End Sub

        ' Method
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CXmlVersion
            Dim Info As New CXmlVersion

            With Info
                .Major = Major
                .Minor = Minor
            End With

            Copy = Info
        End Function
        ''' <summary>
        ''' 指定された CXmlVersionオブジェクトと等しいかどうかを表します。
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean
            With objInfo
                ' The two numbers are compared separately, never as one value: 4.0 equals 4.0 but
                ' not 4.1. objInfo must not be Nothing.
                If Major.Equals(.Major) = False Then Return False
                If Minor.Equals(.Minor) = False Then Return False

            End With

            Return True
        End Function
    End Class

End Namespace
