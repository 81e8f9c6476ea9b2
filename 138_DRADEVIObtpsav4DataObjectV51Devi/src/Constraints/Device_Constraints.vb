' Holds device operation constraint data as plain property classes and strongly typed lists, each
' marked with an XML type namespace for XmlSerializer. A CTargetInf or CTriggerInf pairs a
' comparison type string with candidate values held four ways: a string, a CValueList of CValueInf
' wrappers around CTargetValue strings, a CValueMinMax range and a Long. Every class has Copy,
' which builds a new object and copies nested objects through their own Copy, and a typed Equals
' overload that compares field by field and stops at the first difference. Lists compare element
' by element in order, so the same items in another order are not equal.
Namespace Constraints
    ' ************************************************************************************************
    '   Class   : CConstraintsList
    ' ************************************************************************************************
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Constraints")> _
    Public Class CConstraintsList
        Inherits CollectionBase


        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to rebuild the list. It also
        ''' needs the typed Add and the Integer Item indexer below to fill and read a collection
        ''' type.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        '------------------------------------------------------------------------------------
        '   System Method... for Public Member
        '------------------------------------------------------------------------------------
        ' Default property for the Collection, lets you access the objects contained in the list with strongly typed objects by vlue of their index in the list
        Default Public Property Item(ByVal index As Integer) As CConstraintsInf
            Get
                ' CType throws InvalidCastException if the slot holds something other than a
                ' CConstraintsInf. An index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException from CollectionBase.
                Return CType(List(index), CConstraintsInf)
            End Get
            Set(ByVal Value As CConstraintsInf)
                ' The write goes through CollectionBase validation, so assigning Nothing throws
                ' ArgumentNullException instead of storing an empty slot.
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CConstraintsInf) As Integer
            ' Returns the zero-based position of the new item, which is the old Count. For
            ' example, adding to a list of 2 returns 2. Nothing is rejected with
            ' ArgumentNullException.
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CConstraintsInf) As Integer
            ' Matching uses Object.Equals(Object), not the typed Equals overload of the element
            ' class. Unless CConstraintsInf overrides Object.Equals, only the stored instance
            ' itself is found. Returns -1 when there is no match.
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsInf)
            ' The index may equal Count, which appends. A larger or negative index throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CConstraintsInf)
            ' Removes the first match found by the same Object.Equals rule as IndexOf.
            ' CollectionBase throws ArgumentException when no element matches.
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CConstraintsInf) As Boolean
            ' Uses the same matching as IndexOf, so an equal-valued separate object is found only
            ' if the element class overrides Object.Equals.
            Return List.Contains(value)
        End Function
        Public Function Copy() As CConstraintsList
            ' Builds a new list and adds each element's own Copy in index order, keeping length
            ' and order. No element can be Nothing, because CollectionBase rejects Nothing on Add,
            ' Insert and Set, so every Copy call has an object to run on.
            Dim objInfo As New CConstraintsList
            Dim cnt As Integer
            For cnt = 0 To Count - 1
                objInfo.Add(Me.Item(cnt).Copy())
            Next
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CConstraintsList) As Boolean
            ' A Nothing argument counts as unequal rather than raising an error.
            If objInfo Is Nothing Then
                Return False
            End If
            ' The counts are checked first so the loop can index both lists over the same range
            ' without running past the shorter one.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim cnt As Integer
            For cnt = 0 To Me.Count - 1
                ' The argument's element is the receiver, so its class's typed Equals decides each
                ' pair. Lists [A,B] and [B,A] fail at index 0. Two empty lists skip the loop and
                ' are equal.
                If Not objInfo.Item(cnt).Equals(Me.Item(cnt)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

    ' ************************************************************************************************
    '   Class   : CTargetInf
    ' ************************************************************************************************
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Constraints")> _
    Public Class CTargetInf
        '------------------------------------------------------------------------------------
        '   Private Variable
        '------------------------------------------------------------------------------------
        Private myTargetKey As String = ""
        ''' <summary>
        ''' String fields start as empty strings, so Equals can call String.Equals on them. That
        ''' holds until a caller assigns Nothing, after which Equals throws NullReferenceException.
        ''' </summary>
        Private myType As String = ""
        Private myValueStr As String = ""
        ''' <summary>
        ''' The list and range start as empty instances rather than Nothing, so Copy and Equals can
        ''' call into them on a freshly built object.
        ''' </summary>
        Private myValueList As New CValueList
        Private myValueMinMax As New CValueMinMax
        ''' <summary>
        ''' Defaults to 0, and Equals cannot tell an unset ValueInt from one explicitly set to 0.
        ''' </summary>
        Private myValueInt As Long = 0
        Private myRecover As String = ""


        '------------------------------------------------------------------------------------
        '   Public Constant
        '------------------------------------------------------------------------------------
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>
        ''' These are the candidate strings for Type. The Type setter accepts any string, and
        ''' nothing here checks it against this set. CTriggerInf declares the same ten names with
        ''' identical values.
        ''' </summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"

        '------------------------------------------------------------------------------------
        '   Propety
        '------------------------------------------------------------------------------------
        ''' <summary>
        ''' 操作禁止条件対象項目
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TargetKey() As String
            Get
                Return myTargetKey
            End Get
            Set(ByVal Value As String)
                myTargetKey = Value
            End Set
        End Property
        ''' <summary>
        ''' 対象項目設定値判定タイプ
        ''' </summary>
        ''' <remarks>
        ''' ・CONSTRAINT_TYPE_VALUE         : 対象項目設定値と一致
        ''' ・CONSTRAINT_TYPE_OR_VALUE      : 対象項目設定値範囲
        ''' ・CONSTRAINT_TYPE_AND_VALUE     : 対象項目設定値範囲
        ''' ・CONSTRAINT_TYPE_LT_MIN        : 対象項目設定値＜Min値
        ''' ・CONSTRAINT_TYPE_LTEQ_MIN      : 対象項目設定値≦Min値
        ''' ・CONSTRAINT_TYPE_LT_MAX        : 対象項目設定値＜Max値
        ''' ・CONSTRAINT_TYPE_LTEQ_MAX      : 対象項目設定値≦Max値
        ''' ・CONSTRAINT_TYPE_LT_MINMAX     : 対象項目設定値がMin～Max範囲
        ''' ・CONSTRAINT_TYPE_LTEQ_MINMAX   : 対象項目設定値がMin≦～≦Max範囲
        ''' ・CONSTRAINT_TYPE_NOT           : 対象項目指定値不可
        ''' </remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>
        ''' 対象項目文字列設定値
        ''' </summary>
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
        ''' 対象項目設定値LIST
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ValueList() As CValueList
            Get
                ' Returns the held instance, not a copy. Adding or removing entries through the
                ' returned list changes this object; use Copy for an independent one.
                Return myValueList
            End Get
            Set(ByVal Value As CValueList)
                ' Nothing is accepted here, but Copy and Equals later call members on this field
                ' and would then throw NullReferenceException.
                myValueList = Value
            End Set
        End Property
        ''' <summary>
        ''' 対象項目設定値MinMax
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ValueMinMax() As CValueMinMax
            Get
                ' Returns the live range object, so setting Min or Max on the result changes this
                ' target directly.
                Return myValueMinMax
            End Get
            Set(ByVal Value As CValueMinMax)
                myValueMinMax = Value
            End Set
        End Property
        ''' <summary>
        ''' 対象項目設定数字
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ValueInt() As Long
            Get
                Return myValueInt
            End Get
            Set(ByVal Value As Long)
                myValueInt = Value
            End Set
        End Property
        ''' <summary>
        ''' 操作禁止条件未該当時の設定状態
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Recover() As String
            Get
                Return (myRecover)
            End Get
            Set(ByVal Value As String)
                myRecover = Value
            End Set
        End Property

        '------------------------------------------------------------------------------------
        '   Constructor
        '------------------------------------------------------------------------------------
        Public Sub New()
        End Sub

        '------------------------------------------------------------------------------------
        '   Public method
        '------------------------------------------------------------------------------------
        Public Function Copy() As CTargetInf
            ' Strings and ValueInt are assigned directly, since strings are immutable and Long is
            ' a value type. ValueList and ValueMinMax are rebuilt through their own Copy, so the
            ' result shares no mutable object with the source.
            Dim objInfo As New CTargetInf
            With objInfo
                .TargetKey = Me.TargetKey
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                .ValueList = Me.ValueList.Copy
                .ValueMinMax = Me.ValueMinMax.Copy
                .ValueInt = Me.ValueInt
                .Recover = Me.Recover
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
            ' objInfo must not be Nothing. Unlike the list classes there is no Nothing guard, so
            ' the first access to .TargetKey would throw NullReferenceException.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so TargetKey values differing only
                ' in letter case make the objects unequal.
                If Not Me.TargetKey.Equals(.TargetKey) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.ValueStr.Equals(.ValueStr) Then
                    Return False
                End If
                ' Delegates to CValueList.Equals, which compares the CValueInf entries in order,
                ' down to each CTargetValue string.
                If Not Me.ValueList.Equals(.ValueList) Then
                    Return False
                End If
                ' Compares Min and then Max of the two ranges.
                If Not Me.ValueMinMax.Equals(.ValueMinMax) Then
                    Return False
                End If
                If Not Me.ValueInt.Equals(.ValueInt) Then
                    Return False
                End If
                ' Recover takes part in equality too, so two targets that differ only in Recover
                ' are not equal.
                If Not Me.Recover.Equals(.Recover) Then
                    Return False
                End If
            End With
            ' Reached only when all seven fields match. For example, two freshly constructed
            ' instances are equal: every string is empty, both lists have zero entries, both
            ' ranges are 0 to 0 and ValueInt is 0.
            Return True
        End Function

    End Class

    ' ************************************************************************************************
    '   Class   : CTargetValue
    ' ************************************************************************************************
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Constraints")> _
    Public Class CTargetValue
        '------------------------------------------------------------------------------------
        '   Private Variable
        '------------------------------------------------------------------------------------
        Private myValue As String = ""
        '------------------------------------------------------------------------------------
        '   Propety
        '------------------------------------------------------------------------------------
        ''' <summary>
        ''' Valueオブジェクト
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return (myValue)
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        '------------------------------------------------------------------------------------
        '   Constructor
        '------------------------------------------------------------------------------------
        Public Sub New()
        End Sub

        '------------------------------------------------------------------------------------
        '   Public method
        '------------------------------------------------------------------------------------
        Public Function Copy() As CTargetValue
            ' Only one immutable string is carried, so the copy shares nothing changeable with the
            ' source.
            Dim objInfo As New CTargetValue
            With objInfo
                .Value = Me.Value
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
            ' objInfo must not be Nothing, and a Value set to Nothing on this side throws when
            ' String.Equals is called on it.
            With objInfo
                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ' ************************************************************************************************
    '   Class   : CTargetList
    ' ************************************************************************************************
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Constraints")> _
    Public Class CTargetList
        Inherits CollectionBase


        ''' <summary>
        ''' Public parameterless constructor required by XmlSerializer, as for CConstraintsList.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        '------------------------------------------------------------------------------------
        '   System Method... for Public Member
        '------------------------------------------------------------------------------------
        ' Default property for the Collection, lets you access the objects contained in the list with strongly typed objects by vlue of their index in the list
        Default Public Property Item(ByVal index As Integer) As CTargetInf
            Get
                ' Throws InvalidCastException for a foreign object in the slot, and
                ' ArgumentOutOfRangeException outside 0 to Count-1.
                Return CType(List(index), CTargetInf)
            End Get
            Set(ByVal Value As CTargetInf)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CTargetInf) As Integer
            ' Returns the index of the appended target. Nothing throws ArgumentNullException.
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CTargetInf) As Integer
            ' CTargetInf overloads Equals with a typed parameter but does not override
            ' Object.Equals, so this finds only the exact stored instance. A Copy of a stored
            ' target returns -1.
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CTargetInf)
            ' Matching is by reference for the same reason. A target not in the list, including an
            ' equal-valued copy of one, makes CollectionBase throw ArgumentException.
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CTargetInf) As Boolean
            ' Reports True only for the stored instance itself, not for a value-equal copy.
            Return List.Contains(value)
        End Function
        Public Function Copy() As CTargetList
            Dim objInfo As New CTargetList
            Dim cnt As Integer
            For cnt = 0 To Count - 1
                ' Each CTargetInf.Copy rebuilds its value list and range, so the whole tree below
                ' the list is duplicated.
                objInfo.Add(Me.Item(cnt).Copy())
            Next
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim cnt As Integer
            For cnt = 0 To Me.Count - 1
                ' Each pair is compared by value through CTargetInf.Equals, unlike IndexOf. Two
                ' lists of separately copied but identical targets therefore compare equal here
                ' while Contains finds none of them.
                If Not objInfo.Item(cnt).Equals(Me.Item(cnt)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

    ' ************************************************************************************************
    '   Class   : CTriggerInf
    ' ************************************************************************************************
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Constraints")> _
    Public Class CTriggerInf
        '------------------------------------------------------------------------------------
        '   Private Variable
        '------------------------------------------------------------------------------------
        Private myType As String = ""
        ''' <summary>
        ''' Holds the same value fields as CTargetInf but has no TargetKey or Recover. The defaults
        ''' are empty strings, an empty list, a 0 to 0 range and 0.
        ''' </summary>
        Private myValueStr As String = ""
        Private myValueList As New CValueList
        Private myValueMinMax As New CValueMinMax
        Private myValueInt As Long = 0

        '------------------------------------------------------------------------------------
        '   Public Constant
        '------------------------------------------------------------------------------------
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>
        ''' Same ten type names and string values as on CTargetInf, so a Type string matches either
        ''' class's constants. The Type setter does not check it against them.
        ''' </summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"

        '------------------------------------------------------------------------------------
        '   Property
        '------------------------------------------------------------------------------------
        ''' <summary>
        ''' Trigger項目設定値判定タイプ
        ''' </summary>
        ''' <remarks>
        ''' ・CONSTRAINT_TYPE_VALUE         : Trigger項目設定値と一致
        ''' ・CONSTRAINT_TYPE_OR_VALUE      : Trigger項目設定値範囲
        ''' ・CONSTRAINT_TYPE_AND_VALUE     : Trigger項目設定値範囲
        ''' ・CONSTRAINT_TYPE_LT_MIN        : Trigger項目設定値＜Min値
        ''' ・CONSTRAINT_TYPE_LTEQ_MIN      : Trigger項目設定値≦Min値
        ''' ・CONSTRAINT_TYPE_LT_MAX        : Trigger項目設定値＜Max値
        ''' ・CONSTRAINT_TYPE_LTEQ_MAX      : Trigger項目設定値≦Max値
        ''' ・CONSTRAINT_TYPE_LT_MINMAX     : Trigger項目設定値がMin～Max範囲
        ''' ・CONSTRAINT_TYPE_LTEQ_MINMAX   : Trigger項目設定値がMin≦～≦Max範囲
        ''' ・CONSTRAINT_TYPE_NOT           : Trigger項目指定値不可
        ''' </remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>
        ''' Trigger項目文字列設定値
        ''' </summary>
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
        ''' Trigger項目設定LIST
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ValueList() As CValueList
            Get
                ' Returns the held list itself, so changes made through it apply to this trigger.
                Return myValueList
            End Get
            Set(ByVal Value As CValueList)
                ' Nothing is accepted, but Copy and Equals later dereference this field and would
                ' throw.
                myValueList = Value
            End Set
        End Property
        ''' <summary>
        ''' Trigger項目設定範囲
        ''' </summary>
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
        ''' Trigger項目設定数字
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ValueInt() As Long
            Get
                Return myValueInt
            End Get
            Set(ByVal Value As Long)
                myValueInt = Value
            End Set
        End Property

        '------------------------------------------------------------------------------------
        '   Constructor
        '------------------------------------------------------------------------------------
        Public Sub New()
        End Sub

        '------------------------------------------------------------------------------------
        '   Public method
        '------------------------------------------------------------------------------------
        Public Function Copy() As CTriggerInf
            ' Mirrors CTargetInf.Copy for the five fields present here: strings and the Long are
            ' assigned, while the list and range are rebuilt.
            Dim objInfo As New CTriggerInf
            With objInfo
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                .ValueList = Me.ValueList.Copy
                .ValueMinMax = Me.ValueMinMax.Copy
                .ValueInt = Me.ValueInt
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
            ' The five fields are compared in order. A Nothing argument throws on the first
            ' access, and a difference in letter case in Type or ValueStr counts as a mismatch.
            With objInfo
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.ValueStr.Equals(.ValueStr) Then
                    Return False
                End If
                If Not Me.ValueList.Equals(.ValueList) Then
                    Return False
                End If
                If Not Me.ValueMinMax.Equals(.ValueMinMax) Then
                    Return False
                End If
                If Not Me.ValueInt.Equals(.ValueInt) Then
                    Return False
                End If
            End With
            ' Reached only when Type, ValueStr, the value list, the range and ValueInt all match.
            Return True
        End Function
    End Class

    ' ************************************************************************************************
    '   Class   : CValueInf
    ' ************************************************************************************************
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Constraints")> _
    Public Class CValueInf
        '------------------------------------------------------------------------------------
        '   Private Variable
        '------------------------------------------------------------------------------------
        Private myTargetValue As New CTargetValue

        '------------------------------------------------------------------------------------
        '   Propety
        '------------------------------------------------------------------------------------
        ''' <summary>
        ''' TargetValueオブジェクト
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TargetValue() As CTargetValue
            Get
                Return (myTargetValue)
            End Get
            Set(ByVal Value As CTargetValue)
                ' Nothing is accepted, but Copy and Equals would then throw when they call into
                ' the inner value.
                myTargetValue = Value
            End Set
        End Property
        '------------------------------------------------------------------------------------
        '   Constructor
        '------------------------------------------------------------------------------------
        Public Sub New()
        End Sub
        '------------------------------------------------------------------------------------
        '   Public method
        '------------------------------------------------------------------------------------
        Public Function Copy() As CValueInf
            ' Delegates to CTargetValue.Copy, so both the wrapper and its inner value are new
            ' objects.
            Dim objInfo As New CValueInf
            With objInfo
                .TargetValue = Me.TargetValue.Copy
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
            With objInfo
                ' Equality reduces to an ordinal, case-sensitive comparison of the inner
                ' CTargetValue strings. objInfo must not be Nothing.
                If Not Me.TargetValue.Equals(.TargetValue) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ' ************************************************************************************************
    '   Class   : CValueList
    ' ************************************************************************************************
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Constraints")> _
    Public Class CValueList
        Inherits CollectionBase


        ''' <summary>
        ''' Public parameterless constructor for XmlSerializer, matching the other list classes.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        '------------------------------------------------------------------------------------
        '   System Method... for Public Member
        '------------------------------------------------------------------------------------
        ' Default property for the Collection, lets you access the objects contained in the list with strongly typed objects by vlue of their index in the list
        Default Public Property Item(ByVal index As Integer) As CValueInf
            Get
                ' Throws InvalidCastException for a foreign object and ArgumentOutOfRangeException
                ' for a bad index.
                Return CType(List(index), CValueInf)
            End Get
            Set(ByVal Value As CValueInf)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CValueInf) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CValueInf) As Integer
            ' CValueInf does not override Object.Equals, so IndexOf, Contains and Remove match
            ' only the stored instance, never an equal-valued copy.
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CValueInf)
            ' An entry not stored in this list, even one equal in value, makes CollectionBase
            ' throw ArgumentException.
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CValueInf) As Boolean
            Return List.Contains(value)
        End Function
        Public Function Copy() As CValueList
            Dim objInfo As New CValueList
            Dim cnt As Integer
            For cnt = 0 To Count - 1
                ' Each CValueInf copy in turn copies its CTargetValue, so no entry is shared with
                ' the source list.
                objInfo.Add(Me.Item(cnt).Copy())
            Next
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CValueList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim cnt As Integer
            For cnt = 0 To Me.Count - 1
                ' Value lists holding "A","B" and "A","B" are equal. "A","B" against "B","A" fails
                ' at index 0, and "A" against "A","B" fails at the count check.
                If Not objInfo.Item(cnt).Equals(Me.Item(cnt)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

    ' ************************************************************************************************
    '   Class   : CValueMinMax
    ' ************************************************************************************************
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Constraints")> _
    Public Class CValueMinMax
        '------------------------------------------------------------------------------------
        '   Private Variable
        '------------------------------------------------------------------------------------
        Private myMin As Long = 0
        ''' <summary>
        ''' Both bounds default to 0. Neither setter checks that Min stays at or below Max, so a
        ''' range such as Min 10 and Max 5 is stored as given.
        ''' </summary>
        Private myMax As Long = 0

        '------------------------------------------------------------------------------------
        '   Property
        '------------------------------------------------------------------------------------
        ''' <summary>
        ''' 項目設定値(MIN値)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Min() As Long
            Get
                Return myMin
            End Get
            Set(ByVal Value As Long)
                myMin = Value
            End Set
        End Property
        ''' <summary>
        ''' 項目設定値(Max値)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Max() As Long
            Get
                Return myMax
            End Get
            Set(ByVal Value As Long)
                myMax = Value
            End Set
        End Property
        '------------------------------------------------------------------------------------
        '   Constructor
        '------------------------------------------------------------------------------------
        Public Sub New()
        End Sub
        '------------------------------------------------------------------------------------
        '   Public method
        '------------------------------------------------------------------------------------
        Public Function Copy() As CValueMinMax
            ' Both bounds are Long values, so assigning them gives a fully independent copy.
            Dim objInfo As New CValueMinMax
            With objInfo
                .Min = Me.Min
                .Max = Me.Max
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
            ' objInfo must not be Nothing. Min is compared before Max, and either mismatch returns
            ' False.
            With objInfo
                If Not Me.Min.Equals(.Min) Then
                    Return False
                End If
                If Not Me.Max.Equals(.Max) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ' ************************************************************************************************
    '   Class   : CXmlVersion
    ' ************************************************************************************************
    ''' <summary>
    ''' XMLバージョン番号オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Constraints")> _
    Public Class CXmlVersion
        '------------------------------------------------------------------------------------
        '   Private Variable
        '------------------------------------------------------------------------------------
        Private myMajor As Integer = 0
        ''' <summary>
        ''' Major and Minor both start at 0, so an unset version reads as 0.0.
        ''' </summary>
        Private myMinor As Integer = 0

        '------------------------------------------------------------------------------------
        '   Property
        '------------------------------------------------------------------------------------
        ''' <summary>
        ''' Majorバージョン
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Major() As Integer
            Get
                Return myMajor
            End Get
            Set(ByVal Value As Integer)
                myMajor = Value
            End Set
        End Property
        ''' <summary>
        ''' Minorバージョン
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Minor() As Integer
            Get
                Return myMinor
            End Get
            Set(ByVal Value As Integer)
                myMinor = Value
            End Set
        End Property
        '------------------------------------------------------------------------------------
        '   Constructor
        '------------------------------------------------------------------------------------
        Public Sub New()
        End Sub
        '------------------------------------------------------------------------------------
        '   Public method
        '------------------------------------------------------------------------------------
        Public Function Copy() As CXmlVersion
            ' Copies both integers directly; there is no nested object.
            Dim objInfo As New CXmlVersion
            With objInfo
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean
            ' Both parts must match exactly, so 1.2 against 1.3 fails at Minor. Only equality is
            ' offered, with no ordering between versions.
            With objInfo
                If Not Me.Major.Equals(.Major) Then
                    Return False
                End If
                If Not Me.Minor.Equals(.Minor) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
