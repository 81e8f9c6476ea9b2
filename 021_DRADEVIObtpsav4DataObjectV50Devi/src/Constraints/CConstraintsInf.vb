' Defines the XML-serializable data model for device constraints. A root CConstraintsDataInf holds
' a key string, a major/minor version and an ordered list of constraint entries. Each entry pairs
' a trigger with a type string and an ordered list of targets. Triggers and targets hold a value
' in several forms side by side: a string, a list of wrapped strings, a Long min/max pair and a
' Long. Every class has a parameterless constructor that sets non-Nothing defaults, a Copy that
' builds a fresh instance and duplicates nested objects through their own Copy, and a typed Equals
' that compares fields in declaration order.
Imports System.Xml.Serialization

Namespace Constraints


  ''' <summary>
  ''' Root object of the constraint data. XmlSerializer creates it through the parameterless
  ''' constructor and then assigns only the elements present in the XML, so any absent element keeps
  ''' the constructor default.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.Constraints")> _
  Public Class CConstraintsDataInf

#Region "Attributes"

    ''' <summary>
    ''' Starts as "CCommonVersion" from the constructor. Equals compares it with String.Equals,
    ''' which is ordinal and case-sensitive.
    ''' </summary>
    Private myTriggerKey As String
    Private myXmlVersion As CXmlVersion
    ''' <summary>
    ''' Ordered list of entries. Order matters because the list's Equals compares entries index by
    ''' index.
    ''' </summary>
    Private myConstraintsList As CConstraintsList

#End Region

#Region "Properties"

    Public Property TriggerKey() As String
      Get
        Return Me.myTriggerKey
      End Get
      Set(ByVal value As String)
        Me.myTriggerKey = value
      End Set
    End Property

    Public Property XmlVersion() As CXmlVersion
      Get
        Return Me.myXmlVersion
      End Get
      Set(ByVal value As CXmlVersion)
        Me.myXmlVersion = value
      End Set
    End Property

    Public Property ConstraintsList() As CConstraintsList
      Get
        Return Me.myConstraintsList
      End Get
      Set(ByVal value As CConstraintsList)
        Me.myConstraintsList = value
      End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Fills every reference field with a fresh object. Copy and Equals rely on this, because they
    ''' call members on these fields without a Nothing check.
    ''' </summary>
    Public Sub New()
      Me.myTriggerKey = "CCommonVersion"
      Me.myXmlVersion = New CXmlVersion()
      Me.myConstraintsList = New CConstraintsList()
    End Sub


#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns an independent copy. The key string reference is shared, but strings are immutable,
    ''' so assigning a new value on one object cannot change the other. The version and the list are
    ''' rebuilt through their own Copy, so later edits to the copy's nested objects leave the source
    ''' untouched.
    ''' </summary>
    Public Function Copy() As CConstraintsDataInf
      Dim objCopy As CConstraintsDataInf = New CConstraintsDataInf()
      With objCopy
        .TriggerKey = Me.TriggerKey
        .XmlVersion = Me.XmlVersion.Copy()
        .ConstraintsList = Me.ConstraintsList.Copy()
      End With
      Return objCopy
    End Function

    ''' <summary>
    ''' Overloads rather than overrides Object.Equals, so this comparison runs only when the
    ''' argument is statically typed as CConstraintsDataInf.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean
      ' Assigning the function name sets the value returned when execution reaches End Function.
      ' The result is therefore True unless one of the checks below returns False first.
      Equals = True
      With objInfo
        ' The checks stop at the first difference. The With block reads the argument's members, so
        ' the argument must not be Nothing.
        If (False = TriggerKey.Equals(.TriggerKey)) Then Return False
        If (False = XmlVersion.Equals(.XmlVersion)) Then Return False
        If (False = ConstraintsList.Equals(.ConstraintsList)) Then Return False
      End With
    End Function

#End Region

  End Class


  ''' <summary>
  ''' One constraint entry combining a trigger, a type string and an ordered target list. The TYPE_
  ''' constants below give the values offered for Type, but the setter accepts any string and no
  ''' code here checks it.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.Constraints")> _
  Public Class CConstraintsInf

#Region "Attributes"

    'Const----------------------------------------------
    Public Const TYPE_ActMessage As String = "ActMessage"
    Public Const TYPE_ActOverwrite As String = "ActOverwrite"
    Public Const TYPE_NoAction As String = "NoAction"
    '---------------------------------------------------

    Private myTriggerInf As CTriggerInf
    ''' <summary>
    ''' Starts empty, so a new entry matches none of the TYPE_ constants until Type is set.
    ''' </summary>
    Private myType As String
    Private myTargetList As CTargetList


#End Region

#Region "Properties"

    Public Property TriggerInf() As CTriggerInf
      Get
        Return Me.myTriggerInf
      End Get
      Set(ByVal value As CTriggerInf)
        Me.myTriggerInf = value
      End Set
    End Property

    Public Property Type() As String
      Get
        Return Me.myType
      End Get
      Set(ByVal value As String)
        Me.myType = value
      End Set
    End Property

    Public Property TargetList() As CTargetList
      Get
        Return Me.myTargetList
      End Get
      Set(ByVal value As CTargetList)
        Me.myTargetList = value
      End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Creates the trigger and target list up front. Copy and Equals call into both without
    ''' checking for Nothing.
    ''' </summary>
    Public Sub New()
      Me.myTriggerInf = New CTriggerInf()
      Me.myType = ""
      Me.myTargetList = New CTargetList()
    End Sub


#End Region

#Region "Methods"

    ''' <summary>
    ''' TriggerInf and TargetList are rebuilt through their own Copy methods, and those copy every
    ''' nested list and range in turn. As a result the copy shares no mutable object with the
    ''' source.
    ''' </summary>
    Public Function Copy() As CConstraintsInf
      Dim objCopy As CConstraintsInf = New CConstraintsInf()
      With objCopy
        .TriggerInf = Me.TriggerInf.Copy()
        .Type = Me.Type
        .TargetList = Me.TargetList.Copy()
      End With
      Return objCopy
    End Function

    ''' <summary>
    ''' The trigger is compared first and the target list last. Type is compared case-sensitively,
    ''' so "NoAction" and "noaction" count as different.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
      Equals = True
      With objInfo
        If (False = TriggerInf.Equals(.TriggerInf)) Then Return False
        If (False = Type.Equals(.Type)) Then Return False
        If (False = TargetList.Equals(.TargetList)) Then Return False
      End With
    End Function

#End Region

  End Class


  ''' <summary>
  ''' Typed wrapper over CollectionBase for constraint entries. XmlSerializer treats it as a
  ''' collection through its default Item indexer and its Add method.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.Constraints")> _
  Public Class CConstraintsList
    Inherits CollectionBase

#Region "Constructor"

    Public Sub New()
      MyBase.New()
    End Sub

#End Region

#Region "Properties"

    Public Default Property Item(ByVal index As Integer) As CConstraintsInf
      Get
        ' CType throws InvalidCastException if an element of another type was stored through the
        ' untyped IList interface.
        Return CType(List(index), CConstraintsInf)
      End Get
      Set(ByVal value As CConstraintsInf)
        List(index) = value
      End Set
    End Property

#End Region

#Region "Methods"


    Public Function Add(value As CConstraintsInf) As Integer
      ' Returns the zero-based index of the new element. For example, adding to a list that
      ' already holds two entries returns 2.
      Add = (List.Add(value))
    End Function


    Public Function IndexOf(value As CConstraintsInf) As Integer
      ' ArrayList lookups use Object.Equals, which these classes do not override. Only the same
      ' instance is found, so an equal-valued copy returns -1.
      IndexOf = (List.IndexOf(value))
    End Function


    Public Sub Insert(index As Integer, value As CConstraintsInf)
      List.Insert(index, value)
    End Sub

    Public Sub Remove(value As CConstraintsInf)
      ' Matches by instance, like IndexOf. CollectionBase throws ArgumentException when the
      ' instance is not in the list.
      List.Remove(value)
    End Sub


    Public Function Contains(value As CConstraintsInf) As Boolean
      ' True only for the same instance; an entry with identical field values gives False.
      Contains = (List.Contains(value))
    End Function

    ''' <summary>
    ''' Rebuilds the list element by element in index order. An empty list gives an empty copy,
    ''' because the loop 0 To -1 runs zero times.
    ''' </summary>
    Public Function Copy() As CConstraintsList
      Dim objCopy As CConstraintsList = New CConstraintsList()
      Dim idx As Integer
      For idx = 0 To (Count - 1)
        objCopy.Add(Me.Item(idx).Copy())
      Next
      Return objCopy
    End Function

    ''' <summary>
    ''' Nothing or a count mismatch returns False before any element is compared, for example two
    ''' entries against three. Otherwise elements are compared pairwise at equal indexes, so the
    ''' same entries in another order are unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsList) As Boolean
      If (objInfo Is Nothing) Then Return False
      If (objInfo.Count <> Count) Then Return False
      Dim idx As Integer
      For idx = 0 To (Count - 1)
        ' The argument's element calls Equals with this list's element as the parameter. Two empty
        ' lists skip the loop and return True.
        If (False = objInfo.Item(idx).Equals(Me.Item(idx))) Then Return False
      Next
      Return True
    End Function

#End Region

  End Class


  ''' <summary>
  ''' Holds every value form side by side whatever Type says. Nothing in this class ties ValueStr,
  ''' ValueList, ValueMinMax or ValueInt to a particular TYPE_ constant.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.Constraints")> _
  Public Class CTargetInf

#Region "Attributes"

    'Const----------------------------------------------
    Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE = "CONSTRAINT_TYPE_AND_VALUE"
    ''' <summary>
    ''' CTriggerInf declares the same ten constant values. Type strings compared against either
    ''' class's constants therefore give the same result as long as both sets stay identical.
    ''' </summary>
    Public Const TYPE_CONSTRAINT_TYPE_LT_MAX = "CONSTRAINT_TYPE_LT_MAX"
    Public Const TYPE_CONSTRAINT_TYPE_LT_MIN = "CONSTRAINT_TYPE_LT_MIN"
    Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX = "CONSTRAINT_TYPE_LT_MINMAX"
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX = "CONSTRAINT_TYPE_LTEQ_MAX"
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN = "CONSTRAINT_TYPE_LTEQ_MIN"
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX = "CONSTRAINT_TYPE_LTEQ_MINMAX"
    Public Const TYPE_CONSTRAINT_TYPE_NOT = "CONSTRAINT_TYPE_NOT"
    Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE = "CONSTRAINT_TYPE_OR_VALUE"
    Public Const TYPE_CONSTRAINT_TYPE_VALUE = "CONSTRAINT_TYPE_VALUE"
    '---------------------------------------------------


    Private myTargetKey As String
    Private myType As String
    Private myValueStr As String
    Private myValueList As CValueList
    Private myValueMinMax As CValueMinMax
    ''' <summary>
    ''' A 64-bit value that starts at 0. Copy assigns it by value, and Equals compares it
    ''' numerically.
    ''' </summary>
    Private myValueInt As Long
    Private myRecover As String

#End Region

#Region "Properties"

    Public Property TargetKey() As String
      Get
        Return Me.myTargetKey
      End Get
      Set(ByVal value As String)
        Me.myTargetKey = value
      End Set
    End Property

    Public Property Type() As String
      Get
        Return Me.myType
      End Get
      Set(ByVal value As String)
        Me.myType = value
      End Set
    End Property

    Public Property ValueStr() As String
      Get
        Return Me.myValueStr
      End Get
      Set(ByVal value As String)
        Me.myValueStr = value
      End Set
    End Property

    Public Property ValueList() As CValueList
      Get
        Return Me.myValueList
      End Get
      Set(ByVal value As CValueList)
        Me.myValueList = value
      End Set
    End Property

    Public Property ValueMinMax() As CValueMinMax
      Get
        Return Me.myValueMinMax
      End Get
      Set(ByVal value As CValueMinMax)
        Me.myValueMinMax = value
      End Set
    End Property

    Public Property ValueInt() As Long
      Get
        Return Me.myValueInt
      End Get
      Set(ByVal value As Long)
        Me.myValueInt = value
      End Set
    End Property

    Public Property Recover() As String
      Get
        Return Me.myRecover
      End Get
      Set(ByVal value As String)
        Me.myRecover = value
      End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Strings start empty rather than Nothing, and both nested objects exist. Equals needs this,
    ''' because it calls Equals on each field directly.
    ''' </summary>
    Public Sub New()
      Me.myTargetKey = ""
      Me.myType = ""
      Me.myValueStr = ""
      Me.myValueList = New CValueList()
      Me.myValueMinMax = New CValueMinMax()
      Me.myValueInt = 0
      Me.myRecover = ""
    End Sub


#End Region

#Region "Methods"

    ''' <summary>
    ''' Copies all seven fields. ValueList and ValueMinMax go through their own Copy, so the copy's
    ''' list and range can change without touching the source.
    ''' </summary>
    Public Function Copy() As CTargetInf
      Dim objCopy As CTargetInf = New CTargetInf()
      With objCopy
        .TargetKey = Me.TargetKey
        .Type = Me.Type
        .ValueStr = Me.ValueStr
        .ValueList = Me.ValueList.Copy()
        .ValueMinMax = Me.ValueMinMax.Copy()
        .ValueInt = Me.ValueInt
        .Recover = Me.Recover
      End With
      Return objCopy
    End Function

    ''' <summary>
    ''' Checks the seven fields in declaration order and returns False at the first mismatch.
    ''' Strings compare case-sensitively and ValueInt numerically.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
      Equals = True
      With objInfo
        If (False = TargetKey.Equals(.TargetKey)) Then Return False
        If (False = Type.Equals(.Type)) Then Return False
        If (False = ValueStr.Equals(.ValueStr)) Then Return False
        If (False = ValueList.Equals(.ValueList)) Then Return False
        If (False = ValueMinMax.Equals(.ValueMinMax)) Then Return False
        If (False = ValueInt.Equals(.ValueInt)) Then Return False
        If (False = Recover.Equals(.Recover)) Then Return False
      End With
    End Function

#End Region

  End Class


  ''' <summary>
  ''' Same pattern as CConstraintsList, for CTargetInf elements. Lookups match by instance, while
  ''' Copy and Equals work index by index.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.Constraints")> _
  Public Class CTargetList
    Inherits CollectionBase

#Region "Constructor"

    Public Sub New()
      MyBase.New()
    End Sub

#End Region

#Region "Properties"

    Public Default Property Item(ByVal index As Integer) As CTargetInf
      Get
        Return CType(List(index), CTargetInf)
      End Get
      Set(ByVal value As CTargetInf)
        List(index) = value
      End Set
    End Property

#End Region

#Region "Methods"

    Public Function Add(value As CTargetInf) As Integer
      Add = (List.Add(value))
    End Function

    Public Function IndexOf(value As CTargetInf) As Integer
      IndexOf = (List.IndexOf(value))
    End Function

    Public Sub Insert(index As Integer, value As CTargetInf)
      List.Insert(index, value)
    End Sub

    Public Sub Remove(value As CTargetInf)
      List.Remove(value)
    End Sub

    Public Function Contains(value As CTargetInf) As Boolean
      Contains = (List.Contains(value))
    End Function

    Public Function Copy() As CTargetList
      Dim objCopy As CTargetList = New CTargetList()
      Dim idx As Integer

      ' Each element is replaced by its own Copy, so the new list holds no instance from the
      ' source.
      For idx = 0 To (Count - 1)
        objCopy.Add(Me.Item(idx).Copy())
      Next

      Return objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
      If (objInfo Is Nothing) Then Return False
      ' Lists of different length are unequal without any element being compared.
      If (objInfo.Count <> Count) Then Return False
      Dim idx As Integer
      For idx = 0 To (Count - 1)
        If (False = objInfo.Item(idx).Equals(Me.Item(idx))) Then Return False
      Next
      Return True
    End Function

#End Region

  End Class


  ''' <summary>
  ''' Wraps a single string, which XmlSerializer writes as a Value child element.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.Constraints")> _
  Public Class CTargetValue

#Region "Attributes"

    Private myValue As String

#End Region

#Region "Properties"

    Public Property Value() As String
      Get
        Return Me.myValue
      End Get
      Set(ByVal value As String)
        Me.myValue = value
      End Set
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
      Me.myValue = ""
    End Sub

#End Region

#Region "Methods"


    Public Function Copy() As CTargetValue
      Dim objCopy As CTargetValue = New CTargetValue()
      With objCopy
        .Value = Me.Value
      End With
      Return objCopy
    End Function

    ''' <summary>
    ''' Case-sensitive comparison. Two new instances are equal because both start with an empty
    ''' string.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
      Equals = True
      With objInfo
        If (False = Value.Equals(.Value)) Then Return False
      End With
    End Function

#End Region

  End Class


  ''' <summary>
  ''' Carries the same value forms as CTargetInf but has no TargetKey or Recover. Its Copy and
  ''' Equals therefore cover five fields.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.Constraints")> _
  Public Class CTriggerInf

#Region "Attributes"

    'Const----------------------------------------------
    Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE = "CONSTRAINT_TYPE_AND_VALUE"
    Public Const TYPE_CONSTRAINT_TYPE_LT_MAX = "CONSTRAINT_TYPE_LT_MAX"
    Public Const TYPE_CONSTRAINT_TYPE_LT_MIN = "CONSTRAINT_TYPE_LT_MIN"
    Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX = "CONSTRAINT_TYPE_LT_MINMAX"
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX = "CONSTRAINT_TYPE_LTEQ_MAX"
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN = "CONSTRAINT_TYPE_LTEQ_MIN"
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX = "CONSTRAINT_TYPE_LTEQ_MINMAX"
    Public Const TYPE_CONSTRAINT_TYPE_NOT = "CONSTRAINT_TYPE_NOT"
    Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE = "CONSTRAINT_TYPE_OR_VALUE"
    Public Const TYPE_CONSTRAINT_TYPE_VALUE = "CONSTRAINT_TYPE_VALUE"
    '---------------------------------------------------

    Private myType As String
    Private myValueStr As String
    Private myValueList As CValueList
    Private myValueMinMax As CValueMinMax
    Private myValueInt As Long


#End Region

#Region "Properties"

    Public Property Type() As String
      Get
        Return Me.myType
      End Get
      Set(ByVal value As String)
        Me.myType = value
      End Set
    End Property

    Public Property ValueStr() As String
      Get
        Return Me.myValueStr
      End Get
      Set(ByVal value As String)
        Me.myValueStr = value
      End Set
    End Property

    Public Property ValueList() As CValueList
      Get
        Return Me.myValueList
      End Get
      Set(ByVal value As CValueList)
        Me.myValueList = value
      End Set
    End Property


    Public Property ValueMinMax() As CValueMinMax
      Get
        Return Me.myValueMinMax
      End Get
      Set(ByVal value As CValueMinMax)
        Me.myValueMinMax = value
      End Set
    End Property

    Public Property ValueInt() As Long
      Get
        Return Me.myValueInt
      End Get
      Set(ByVal value As Long)
        Me.myValueInt = value
      End Set
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
      ' Every field starts non-Nothing, which Equals relies on.
      Me.myType = ""
      Me.myValueStr = ""
      Me.myValueList = New CValueList()
      Me.myValueMinMax = New CValueMinMax()
      Me.myValueInt = 0
    End Sub


#End Region

#Region "Methods"

    ''' <summary>
    ''' ValueList and ValueMinMax are duplicated through their Copy methods. Strings and the Long
    ''' are assigned directly.
    ''' </summary>
    Public Function Copy() As CTriggerInf
      Dim objCopy As CTriggerInf = New CTriggerInf()
      With objCopy
        .Type = Me.Type
        .ValueStr = Me.ValueStr
        .ValueList = Me.ValueList.Copy()
        .ValueMinMax = Me.ValueMinMax.Copy()
        .ValueInt = Me.ValueInt
      End With
      Return objCopy
    End Function

    ''' <summary>
    ''' Type is compared first, so triggers of different types fail before their values are
    ''' examined.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
      Equals = True
      With objInfo
        If (False = Type.Equals(.Type)) Then Return False
        If (False = ValueStr.Equals(.ValueStr)) Then Return False
        If (False = ValueList.Equals(.ValueList)) Then Return False
        If (False = ValueMinMax.Equals(.ValueMinMax)) Then Return False
        If (False = ValueInt.Equals(.ValueInt)) Then Return False
      End With
    End Function

#End Region

  End Class


  ''' <summary>
  ''' Element type of CValueList, holding one CTargetValue that is always created by the
  ''' constructor.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.Constraints")> _
  Public Class CValueInf

#Region "Attributes"

    Private myTargetValue As CTargetValue

#End Region

#Region "Properties"

    Public Property TargetValue() As CTargetValue
      Get
        Return Me.myTargetValue
      End Get
      Set(ByVal value As CTargetValue)
        Me.myTargetValue = value
      End Set
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
      Me.myTargetValue = New CTargetValue()
    End Sub

#End Region

#Region "Methods"

    Public Function Copy() As CValueInf
      Dim objCopy As CValueInf = New CValueInf()
      With objCopy
        ' Duplicates the inner CTargetValue, so the copy and the source never share it.
        .TargetValue = Me.TargetValue.Copy()
      End With
      Return objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
      Equals = True
      With objInfo
        If (False = TargetValue.Equals(.TargetValue)) Then Return False
      End With
    End Function

#End Region

  End Class


  ''' <summary>
  ''' Typed CollectionBase list of CValueInf. It follows the same instance-based lookups and
  ''' index-ordered Copy and Equals as the other lists.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.Constraints")> _
  Public Class CValueList
    Inherits CollectionBase


#Region "Constructor"

    Public Sub New()
      MyBase.New()
    End Sub

#End Region

#Region "Properties"

    Public Default Property Item(ByVal Index As Integer) As CValueInf
      Get
        Return CType(List(Index), CValueInf)
      End Get
      Set(ByVal Value As CValueInf)
        List(Index) = Value
      End Set
    End Property

#End Region

#Region "Methods"

    Public Function Add(ByVal Value As CValueInf) As Integer
      Return List.Add(Value)
    End Function

    Public Function IndexOf(ByVal Value As CValueInf) As Integer
      Return List.IndexOf(Value)
    End Function

    Public Sub Insert(ByVal Index As Integer, ByVal Value As CValueInf)
      List.Insert(Index, Value)
    End Sub

    Public Sub Remove(ByVal Value As CValueInf)
      List.Remove(Value)
    End Sub

    Public Function Contains(ByVal Value As CValueInf) As Boolean
      Return List.Contains(Value)
    End Function

    Public Function Copy() As CValueList
      Dim objCopy As CValueList = New CValueList()
      Dim idx As Integer

      ' Index-ordered deep copy. An empty list yields an empty copy.
      For idx = 0 To (Count - 1)
        objCopy.Add(Me.Item(idx).Copy())
      Next

      Return objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CValueList) As Boolean
      If (objInfo Is Nothing) Then Return False
      ' A count mismatch fails fast; equal counts fall through to the pairwise check in index
      ' order.
      If (objInfo.Count <> Count) Then Return False
      Dim idx As Integer
      For idx = 0 To (Count - 1)
        If (False = objInfo.Item(idx).Equals(Me.Item(idx))) Then Return False
      Next
      Return True
    End Function

#End Region

  End Class


  ''' <summary>
  ''' A plain pair of Longs, both 0 after construction. Nothing here enforces Min &lt;= Max, so a
  ''' range such as Min 10, Max 5 is stored and copied as given.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.Constraints")> _
  Public Class CValueMinMax

#Region "Attributes"

    Private myMin As Long
    Private myMax As Long

#End Region

#Region "Properties"

    Public Property Min() As Long
      Get
        Return Me.myMin
      End Get
      Set(ByVal value As Long)
        Me.myMin = value
      End Set
    End Property

    Public Property Max() As Long
      Get
        Return Me.myMax
      End Get
      Set(ByVal value As Long)
        Me.myMax = value
      End Set
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
      Me.myMin = 0
      Me.myMax = 0
    End Sub

#End Region

#Region "Methods"

    Public Function Copy() As CValueMinMax
      Dim objCopy As CValueMinMax = New CValueMinMax()
      With objCopy
        .Min = Me.Min
        .Max = Me.Max
      End With
      Return objCopy
    End Function

    ''' <summary>
    ''' Equal only when both bounds match. For example, (0, 10) against (0, 11) returns False at the
    ''' Max check.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
      Equals = True
      With objInfo
        If (False = Min.Equals(.Min)) Then Return False
        If (False = Max.Equals(.Max)) Then Return False
      End With
    End Function

#End Region

  End Class

  ''' <summary>
  ''' Major and minor numbers, both 0 until set.
  ''' </summary>
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.Constraints")> _
  Public Class CXmlVersion

#Region "Attributes"

    Private myMajor As Integer
    Private myMinor As Integer

#End Region

#Region "Properties"

    Public Property Major() As Integer
      Get
        Return Me.myMajor
      End Get
      Set(ByVal value As Integer)
        Me.myMajor = value
      End Set
    End Property

    Public Property Minor() As Integer
      Get
        Return Me.myMinor
      End Get
      Set(ByVal value As Integer)
        Me.myMinor = value
      End Set
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
      Me.myMajor = 0
      Me.myMinor = 0
    End Sub

#End Region

#Region "Method"

    Public Function Copy() As CXmlVersion
      Dim objCopy As CXmlVersion = New CXmlVersion()
      With objCopy
        .Major = Me.Major
        .Minor = Me.Minor
      End With
      Return objCopy
    End Function

    ''' <summary>
    ''' Both parts must match. For example, 1.2 and 1.3 differ at the Minor check.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean
      Equals = True
      With objInfo
        If (False = Major.Equals(.Major)) Then Return False
        If (False = Minor.Equals(.Minor)) Then Return False
      End With
    End Function

#End Region

  End Class

End Namespace
