' Models a set of constraint rules as an object tree that can be serialized to XML.
' CConstraintsData, and its twin CConstraintsDataInf, holds a TriggerKey, an XML version and a
' CConstraintsList. Each CConstraintsInf in that list pairs one CTriggerInf with a Type string and
' a CTargetList of CTargetInf entries. Triggers and targets carry a value in several forms at
' once: a string, a CValueList of CValueInf entries wrapping CTargetValue, a CValueMinMax range
' and a Long. Every class offers a Copy that rebuilds its whole subtree from new objects, and a
' typed Equals that compares every field down the same tree, stopping at the first difference. The
' list classes wrap CollectionBase and keep element order, which both Copy and Equals preserve.
Namespace Constraints

    ''' <summary>
    ''' TriggerKey starts as "CCommonVersion" and XmlVersion starts as 0.0, so an unfilled instance
    ''' still has a non-empty key and a version.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CConstraintsData
        '【XML Tag】"TriggerKey"
        Private myTriggerKey As String = "CCommonVersion"
        '【XML Tag】"XmlVersion"
        Private myXmlVersion As CXmlVersion = New CXmlVersion
        '【XML Tag】"ConstraintsList"
        Private myConstraintsList As CConstraintsList = New CConstraintsList

        Public Property TriggerKey() As String
            Get
                Return myTriggerKey
            End Get
            Set(ByVal Value As String)
                myTriggerKey = Value
            End Set
        End Property
        Public Property XmlVersion() As CXmlVersion
            Get
                Return myXmlVersion
            End Get
            Set(ByVal Value As CXmlVersion)
                myXmlVersion = Value
            End Set
        End Property
        Public Property ConstraintsList() As CConstraintsList
            Get
                Return myConstraintsList
            End Get
            Set(ByVal Value As CConstraintsList)
                myConstraintsList = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CConstraintsData
            ' The new instance already has a fresh version and list from its field initialisers,
            ' and these are replaced by copies of this instance's. The key string is shared, which
            ' is harmless because strings cannot be changed in place.
            Dim obj As New CConstraintsData
            With obj
                .TriggerKey = Me.TriggerKey
                .XmlVersion = Me.XmlVersion.Copy
                .ConstraintsList = Me.ConstraintsList.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Compares the key ordinally, then Major and Minor, then the rules in list order. objInfo
        ''' must not be Nothing, because its members are read inside With without a check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConstraintsData) As Boolean
            With objInfo
                If Not (TriggerKey.Equals(.TriggerKey)) Then Return False
                If Not (XmlVersion.Equals(.XmlVersion)) Then Return False
                If Not (ConstraintsList.Equals(.ConstraintsList)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' Has the same fields, defaults, Copy and Equals as CConstraintsData. The two are separate
    ''' types, so passing one to the other's Equals resolves to Object.Equals, which compares
    ''' references.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CConstraintsDataInf
        '【XML Tag】"TriggerKey"
        Private myTriggerKey As String = "CCommonVersion"
        '【XML Tag】"XmlVersion"
        Private myXmlVersion As CXmlVersion = New CXmlVersion
        '【XML Tag】"ConstraintsList"
        Private myConstraintsList As CConstraintsList = New CConstraintsList

        Public Property TriggerKey() As String
            Get
                Return myTriggerKey
            End Get
            Set(ByVal Value As String)
                myTriggerKey = Value
            End Set
        End Property
        Public Property XmlVersion() As CXmlVersion
            Get
                Return myXmlVersion
            End Get
            Set(ByVal Value As CXmlVersion)
                myXmlVersion = Value
            End Set
        End Property
        Public Property ConstraintsList() As CConstraintsList
            Get
                Return myConstraintsList
            End Get
            Set(ByVal Value As CConstraintsList)
                myConstraintsList = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CConstraintsDataInf
            Dim obj As New CConstraintsDataInf
            With obj
                .TriggerKey = Me.TriggerKey
                .XmlVersion = Me.XmlVersion.Copy
                .ConstraintsList = Me.ConstraintsList.Copy
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean
            With objInfo
                If Not (TriggerKey.Equals(.TriggerKey)) Then Return False
                If Not (XmlVersion.Equals(.XmlVersion)) Then Return False
                If Not (ConstraintsList.Equals(.ConstraintsList)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' Represents one rule: a trigger, a Type string, and the list of targets that go with it.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CConstraintsInf
        ''' <summary>
        ''' These are named values for Type. Neither Copy nor Equals checks Type against them, so
        ''' any string is stored and compared as given.
        ''' </summary>
        Public Const TYPE_ActMessage As String = "ActMessage"     'メッセージ
        Public Const TYPE_ActOverwrite As String = "ActOverwrite"  'overwrite
        Public Const TYPE_NoAction As String = "NoAction"     '連動しない

        '【XML Tag】"TriggerInf"
        Private myTriggerInf As CTriggerInf = New CTriggerInf
        '【XML Tag】"Type"
        Private myType As String = ""
        '【XML Tag】"TargetList"
        Private myTargetList As CTargetList = New CTargetList

        Public Property TriggerInf() As CTriggerInf
            Get
                Return myTriggerInf
            End Get
            Set(ByVal Value As CTriggerInf)
                myTriggerInf = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property TargetList() As CTargetList
            Get
                Return myTargetList
            End Get
            Set(ByVal Value As CTargetList)
                myTargetList = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CConstraintsInf
            Dim obj As New CConstraintsInf
            With obj
                ' TriggerInf and TargetList are rebuilt through their own Copy methods, so the
                ' clone's trigger values and target entries are new objects.
                .TriggerInf = Me.TriggerInf.Copy
                .Type = Me.Type
                .TargetList = Me.TargetList.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Returns False at the first difference among trigger, Type and targets. The target lists
        ''' must match in order, not just in content.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
            With objInfo
                If Not (TriggerInf.Equals(.TriggerInf)) Then Return False
                If Not (Type.Equals(.Type)) Then Return False
                If Not (TargetList.Equals(.TargetList)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' A typed wrapper over CollectionBase. The base class validates every stored value and throws
    ''' ArgumentNullException for Nothing, so the list never holds Nothing items.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CConstraintsList
        '新しいインスタンスを宣言するためのコンストラクタの作成
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CConstraintsInf
            Get
                ' An index outside the range 0 to Count - 1 throws ArgumentOutOfRangeException
                ' from the underlying list.
                Return CType(List(index), CConstraintsInf)
            End Get
            Set(ByVal Value As CConstraintsInf)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the position of the appended rule, which equals Count - 1 after the add.
        ''' </summary>
        Public Function Add(ByVal value As CConstraintsInf) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Remove and Contains match by object reference through Object.Equals, not
        ''' through the typed Equals below. A Copy of a stored rule is therefore not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CConstraintsInf) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsInf)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removes the first element that is the same object as value.
        ''' </summary>
        Public Sub Remove(ByVal value As CConstraintsInf)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CConstraintsInf) As Boolean
            Return List.Contains(value)
        End Function

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CConstraintsList
            Dim obj As New CConstraintsList
            ' Copies elements in index order, so the result has the same count and order. For an
            ' empty list the loop is 0 To -1, runs zero times, and an empty list is returned.
            For i As Integer = 0 To (Count - 1)
                obj.Add(Item(i).Copy)
            Next i
            Return obj
        End Function

        ''' <summary>
        ''' Lists are equal only when they have the same count and equal elements at each index. For
        ''' example, [A, B] against [B, A] gives False even though both hold the same rules.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConstraintsList) As Boolean
            ' A Nothing argument gives False instead of an exception.
            If objInfo Is Nothing Then Return False
            ' The count is checked first, so the loop can index both lists with the same i without
            ' running past the shorter one.
            If Not (objInfo.Count = Count) Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' An integer pair whose parts both start at 0. Equals compares Major and then Minor by value.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CXmlVersion
        '【XML Tag】"Major"
        Private myMajor As Integer = 0
        '【XML Tag】"Minor"
        Private myMinor As Integer = 0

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

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CXmlVersion
            Dim obj As New CXmlVersion
            With obj
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean
            With objInfo
                If Not (Major.Equals(.Major)) Then Return False
                If Not (Minor.Equals(.Minor)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' A trigger keeps every value form at once. Copy and Equals handle all five fields whatever
    ''' Type holds.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CTriggerInf
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"

        '【XML Tag】"Type"
        Private myType As String = ""
        '【XML Tag】"ValueStr"
        Private myValueStr As String = ""
        '【XML Tag】"ValueList"
        Private myValueList As CValueList = New CValueList
        '【XML Tag】"ValueMinMax"
        Private myValueMinMax As CValueMinMax = New CValueMinMax
        '【XML Tag】"ValueInt"
        Private myValueInt As Long = 0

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
        Public Property ValueInt() As Long
            Get
                Return myValueInt
            End Get
            Set(ByVal Value As Long)
                myValueInt = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CTriggerInf
            Dim obj As New CTriggerInf
            With obj
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                .ValueList = Me.ValueList.Copy
                .ValueMinMax = Me.ValueMinMax.Copy
                .ValueInt = Me.ValueInt
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Every field is compared regardless of Type. Two triggers with ValueMinMax of Min 1 and
        ''' Max 10 in both are still unequal if one has ValueStr "x" and the other does not.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
            With objInfo
                If Not (Type.Equals(.Type)) Then Return False
                If Not (ValueStr.Equals(.ValueStr)) Then Return False
                If Not (ValueList.Equals(.ValueList)) Then Return False
                If Not (ValueMinMax.Equals(.ValueMinMax)) Then Return False
                If Not (ValueInt.Equals(.ValueInt)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' The target counterpart of CTriggerInf, with the same Type constants plus TargetKey and
    ''' Recover strings. String fields start as an empty string and the Long starts at 0.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CTargetInf
        ''' <summary>
        ''' These constants hold the same text as the CTriggerInf constants, so a Type string can be
        ''' tested against either class's constant.
        ''' </summary>
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"

        '【XML Tag】"TargetKey"
        Private myTargetKey As String = ""
        '【XML Tag】"Type"
        Private myType As String = ""
        '【XML Tag】"ValueStr"
        Private myValueStr As String = ""
        '【XML Tag】"ValueList"
        Private myValueList As CValueList = New CValueList
        '【XML Tag】"ValueMinMax"
        Private myValueMinMax As CValueMinMax = New CValueMinMax
        '【XML Tag】"ValueInt"
        Private myValueInt As Long = 0
        '【XML Tag】"Recover"
        Private myRecover As String = ""


        Public Property TargetKey() As String
            Get
                Return myTargetKey
            End Get
            Set(ByVal Value As String)
                myTargetKey = Value
            End Set
        End Property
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
        Public Property ValueInt() As Long
            Get
                Return myValueInt
            End Get
            Set(ByVal Value As Long)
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

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CTargetInf
            Dim obj As New CTargetInf
            With obj
                .TargetKey = Me.TargetKey
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' Only ValueList and ValueMinMax are rebuilt through Copy. The strings and the
                ' Long need no rebuilding, because they cannot be changed through the clone.
                .ValueList = Me.ValueList.Copy
                .ValueMinMax = Me.ValueMinMax.Copy
                .ValueInt = Me.ValueInt
                .Recover = Me.Recover
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Compares seven fields in declaration order and returns False at the first mismatch. This
        ''' instance's strings must not be Nothing, since each comparison calls Equals on them. A
        ''' Nothing string on the argument's side simply compares unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
            With objInfo
                If Not (TargetKey.Equals(.TargetKey)) Then Return False
                If Not (Type.Equals(.Type)) Then Return False
                If Not (ValueStr.Equals(.ValueStr)) Then Return False
                If Not (ValueList.Equals(.ValueList)) Then Return False
                If Not (ValueMinMax.Equals(.ValueMinMax)) Then Return False
                If Not (ValueInt.Equals(.ValueInt)) Then Return False
                If Not (Recover.Equals(.Recover)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' The same typed CollectionBase wrapper as CConstraintsList, for CTargetInf. Lookups go by
    ''' reference, while Copy and Equals work element by element.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CTargetList
        '新しいインスタンスを宣言するためのコンストラクタの作成
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CTargetInf
            Get
                Return CType(List(index), CTargetInf)
            End Get
            Set(ByVal Value As CTargetInf)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CTargetInf) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CTargetInf) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CTargetInf)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CTargetInf) As Boolean
            Return List.Contains(value)
        End Function

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CTargetList
            Dim obj As New CTargetList
            For i As Integer = 0 To (Count - 1)
                obj.Add(Item(i).Copy)
            Next i
            Return obj
        End Function

        ''' <summary>
        ''' Order-sensitive like CConstraintsList.Equals: the n-th target must equal the n-th target
        ''' of the argument.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
            If objInfo Is Nothing Then Return False
            If Not (objInfo.Count = Count) Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' Wraps one string. Each CValueInf holds one of these, so a CValueList of n entries holds n
    ''' separate CTargetValue objects.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CTargetValue
        '【XML Tag】"Value"
        Private myValue As String = ""

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CTargetValue
            Dim obj As New CTargetValue
            With obj
                .Value = Me.Value
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
            With objInfo
                If Not (Value.Equals(.Value)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' Adds one level around CTargetValue. Copy copies that inner object too, so no CTargetValue is
    ''' shared between a list and its copy.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CValueInf
        '【XML Tag】"TargetValue"
        Private myTargetValue As CTargetValue = New CTargetValue

        Public Property TargetValue() As CTargetValue
            Get
                Return myTargetValue
            End Get
            Set(ByVal Value As CTargetValue)
                myTargetValue = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CValueInf
            Dim obj As New CValueInf
            With obj
                .TargetValue = Me.TargetValue.Copy
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
            With objInfo
                If Not (TargetValue.Equals(.TargetValue)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' The element type for the ValueList of both triggers and targets. Copying and equality keep
    ''' element order.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CValueList
        '新しいインスタンスを宣言するためのコンストラクタの作成
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CValueInf
            Get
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
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CValueInf)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CValueInf) As Boolean
            Return List.Contains(value)
        End Function

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CValueList
            Dim obj As New CValueList
            For i As Integer = 0 To (Count - 1)
                obj.Add(Item(i).Copy)
            Next i
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CValueList) As Boolean
            If objInfo Is Nothing Then Return False
            If Not (objInfo.Count = Count) Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

    ''' <summary>
    ''' Min and Max are separate Longs that start at 0. Equals needs both to match, so a range of 1
    ''' to 10 and a range of 1 to 11 are unequal.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Constraints")> Public Class CValueMinMax
        '【XML Tag】"Min"
        Private myMin As Long = 0
        '【XML Tag】"Max"
        Private myMax As Long = 0

        Public Property Min() As Long
            Get
                Return myMin
            End Get
            Set(ByVal Value As Long)
                myMin = Value
            End Set
        End Property
        Public Property Max() As Long
            Get
                Return myMax
            End Get
            Set(ByVal Value As Long)
                myMax = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CValueMinMax
            Dim obj As New CValueMinMax
            With obj
                .Min = Me.Min
                .Max = Me.Max
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
            With objInfo
                If Not (Min.Equals(.Min)) Then Return False
                If Not (Max.Equals(.Max)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class

End Namespace
