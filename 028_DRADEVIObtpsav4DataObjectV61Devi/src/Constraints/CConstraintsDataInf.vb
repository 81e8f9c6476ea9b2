' Defines the device constraints data model that XmlSerializer reads and writes. The root object
' holds a trigger key, a major/minor version and an ordered list of constraints. Each constraint
' pairs a trigger condition with an action Type string and an ordered list of targets. Triggers
' and targets each carry a comparison Type string plus string, list, min/max and integer value
' slots. Every class has a Copy that builds a new object and calls Copy on each nested object, and
' an Equals that compares fields in a fixed order and returns False at the first mismatch; the
' three list classes wrap CollectionBase and compare element by element at matching indexes.
Imports System
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic

Namespace Constraints

  ''' <summary>
  ''' Root of the constraints data: a trigger key, a version pair and the constraint list. Every
  ''' field is non-Nothing once the constructor has run, so Copy and Equals can call into each
  ''' member straight away.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV61.Device.Constraints")> _
  Public Class CConstraintsDataInf

    Private myTriggerKey As String
    Public Property TriggerKey() As String
      Get
        Return Me.myTriggerKey
      End Get
      Set(ByVal Value As String)
        Me.myTriggerKey = value
      End Set
    End Property

    Private myXmlVersion As New CXmlVersion
    Public Property XmlVersion() As CXmlVersion
      Get
        Return Me.myXmlVersion
      End Get
      Set(ByVal Value As CXmlVersion)
        Me.myXmlVersion = value
      End Set
    End Property

    Private myConstraintsList As New CConstraintsList
    Public Property ConstraintsList() As CConstraintsList
      Get
        Return Me.myConstraintsList
      End Get
      Set(ByVal Value As CConstraintsList)
        Me.myConstraintsList = value
      End Set
    End Property

    ''' <summary>
    ''' Sets TriggerKey to "CCommonVersion". XmlSerializer builds the object through this
    ''' parameterless constructor, so the value stays unless the XML supplies its own TriggerKey.
    ''' </summary>
    Public Sub New()
      Me.myTriggerKey = "CCommonVersion"
    End Sub


    ''' <summary>
    ''' Deep copy. The TriggerKey string is assigned as is because strings are immutable. XmlVersion
    ''' and ConstraintsList are replaced by their own Copy results, so editing a constraint in the
    ''' copy leaves this instance unchanged.
    ''' </summary>
    Public Function Copy() As CConstraintsDataInf
     
      Dim objNew As New CConstraintsDataInf

      With objNew
        .TriggerKey = Me.TriggerKey
        .XmlVersion = Me.XmlVersion.Copy()
        .ConstraintsList = Me.ConstraintsList.Copy()
      End With

      Return objNew

    End Function

    ''' <summary>
    ''' Compares TriggerKey with String.Equals, which is ordinal and case-sensitive, then the
    ''' version, then the list, and stops at the first difference. Members are called directly, so
    ''' objInfo and this instance's TriggerKey must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean

      With objInfo
        If Me.TriggerKey.Equals(.TriggerKey) = False Then
          Return False
        End If

        If Me.XmlVersion.Equals(.XmlVersion) = False Then
          Return False
        End If

        If Me.ConstraintsList.Equals(.ConstraintsList) = False Then
          Return False
        End If
      End With

      Return True

    End Function


  End Class

  ''' <summary>
  ''' One constraint: a trigger condition, a Type naming the action, usually one of the TYPE_
  ''' constants, and the targets it applies to.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV61.Device.Constraints")> _
  Public Class CConstraintsInf

    '----------------------------------------------------------------------------
    'プロパティー
    '----------------------------------------------------------------------------
    Private myTriggerInf As New CTriggerInf 'トリガー情報
    ''' <summary>
    ''' Type starts as an empty string rather than Nothing, so Equals can call Type.Equals on a
    ''' freshly built instance.
    ''' </summary>
    Private myType As String = ""           '制約としての動作
    Public Const TYPE_ActMessage As String = "ActMessage"
    Public Const TYPE_ActOverwrite As String = "ActOverwrite"
    Public Const TYPE_NoAction As String = "NoAction"
    Private myTargetList As New CTargetList 'コマンドリスト

    '--------------------------------------------------------------------------
    '機能      :プロパティー
    '--------------------------------------------------------------------------
    Public Property TriggerInf() As CTriggerInf
      Get
        Return Me.myTriggerInf
      End Get
      Set(ByVal Value As CTriggerInf)
        Me.myTriggerInf = Value
      End Set
    End Property

    Public Property Type() As String
      Get
        Return Me.myType
      End Get
      Set(ByVal Value As String)
        Me.myType = Value
      End Set
    End Property

    Public Property TargetList() As CTargetList
      Get
        Return Me.myTargetList
      End Get
      Set(ByVal Value As CTargetList)
        Me.myTargetList = Value
      End Set
    End Property

    '----------------------------------------------------------------------------
    'メソッド（構築／分割）
    '----------------------------------------------------------------------------

    '--------------------------------------------------------------------------
    '機能      :コンストラクタ
    '--------------------------------------------------------------------------
    Public Sub New()

    End Sub

    '--------------------------------------------------------------------------
    '機能      :オブジェクトのコピー
    '--------------------------------------------------------------------------
    Public Function Copy() As CConstraintsInf
      '----------------------------------------------------------------------------
      '宣言
      '----------------------------------------------------------------------------
      Dim objNew As New CConstraintsInf   '新オブジェクト

      ' TriggerInf and TargetList get new objects from their own Copy methods. Type is a string
      ' and is assigned directly.
      With objNew
        .TriggerInf = Me.TriggerInf.Copy
        .Type = Me.Type
        .TargetList = Me.TargetList.Copy
      End With

      Return objNew
    End Function

    '--------------------------------------------------------------------------
    '機能      :内容等価判断処理
    '引数      :Object : CConstraintsInf
    '戻り値    :True/False
    '           True  : 一致
    '           False : 不一致
    '備考      :各プロパティを比較して結果を返す
    '--------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
      '----------------------------------------------------------------------------
      '宣言
      '----------------------------------------------------------------------------
      With objInfo
        ' Fields are compared in the order trigger, type, targets. For example, two constraints
        ' with equal triggers but Type "ActMessage" and "NoAction" return False at the second
        ' check, and their targets are never examined.
        If Me.TriggerInf.Equals(.TriggerInf) = False Then
          Return False
        End If

        If Me.Type.Equals(.Type) = False Then
          Return False
        End If

        If Me.TargetList.Equals(.TargetList) = False Then
          Return False
        End If
      End With

      Return True

    End Function


  End Class

  ''' <summary>
  ''' Typed wrapper over CollectionBase for CConstraintsInf. XmlSerializer handles it as a
  ''' collection through its Add method and its integer indexer.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV61.Device.Constraints")> _
  Public Class CConstraintsList
    Inherits System.Collections.CollectionBase


    Public Sub New()
      ' Default constructor.
    End Sub


    ''' <summary>
    ''' The index is zero-based and is passed straight to the underlying list, which throws for an
    ''' index outside 0 to Count - 1.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CConstraintsInf
      Get
        Return CType(Me.List(index), CConstraintsInf)
      End Get
      Set(ByVal Value As CConstraintsInf)
        Me.List(index) = Value
      End Set
    End Property


    Public Function Add(ByVal value As CConstraintsInf) As Integer
      Return Me.List.Add(value)
    End Function


    ''' <summary>
    ''' IndexOf, Remove and Contains rely on the underlying list's matching, which calls
    ''' Object.Equals. CConstraintsInf does not override Object.Equals, so these methods find the
    ''' same instance, not another instance with equal contents.
    ''' </summary>
    Public Function IndexOf(ByVal value As CConstraintsInf) As Integer
      Return Me.List.IndexOf(value)
    End Function


    Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsInf)
      Me.List.Insert(index, value)
    End Sub


    Public Sub Remove(ByVal value As CConstraintsInf)
      Me.List.Remove(value)
    End Sub


    Public Function Contains(ByVal value As CConstraintsInf) As Boolean
      Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' Returns a new list of the same length in which each element is that element's Copy(), kept
    ''' in the original order. An empty list gives an empty list.
    ''' </summary>
    Public Function Copy() As CConstraintsList

      Dim objList As New CConstraintsList
      Dim intLoop As Integer

      For intLoop = 0 To Me.Count - 1
        objList.Add(Me.Item(intLoop).Copy())
      Next

      Return objList

    End Function

    ''' <summary>
    ''' Returns False for Nothing. It also returns False when the counts differ, before any element
    ''' is touched. It then compares elements pairwise at the same index, so order matters: [A, B]
    ''' and [B, A] are unequal. Each step calls Equals on objInfo's element, passing this list's
    ''' element as the argument.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CConstraintsList) As Boolean


      If objInfo Is Nothing Then
        Return False
      End If

      If objInfo.Count <> Me.Count Then
        Return False
      End If

      Dim intLoop As Integer
      For intLoop = 0 To Count - 1
        If objInfo.Item(intLoop).Equals(Me.Item(intLoop)) = False Then
          Return False
        End If
      Next

      Return True
    End Function

  End Class

  ''' <summary>
  ''' One target of a constraint: a key, a comparison Type usually taken from the CONSTRAINT_TYPE_
  ''' constants, several value slots and a Recover string. Nothing in this class ties Type to a
  ''' particular slot, and Copy and Equals carry every slot whatever Type holds.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV61.Device.Constraints")> _
  Public Class CTargetInf

    '----------------------------------------------------------------------------
    'プロパティー
    '----------------------------------------------------------------------------
    Private myTargetKey As String = ""
    Private myType As String = ""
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

    ''' <summary>
    ''' Every value slot starts non-Nothing (empty string, empty list, min/max of 0/0, and 0), so
    ''' Copy and Equals can call into them on a new instance.
    ''' </summary>
    Private myValueStr As String = ""
    Private myValueList As New CValueList
    Private myValueMinMax As New CValueMinMax
    Private myValueInt As Long = 0

    ''' <summary>
    ''' Recover is the one field CTargetInf has beyond the fields of CTriggerInf. It takes part in
    ''' both Copy and Equals.
    ''' </summary>
    Private myRecover As String = ""

    '--------------------------------------------------------------------------
    '機能      :プロパティー
    '--------------------------------------------------------------------------
    Public Property TargetKey() As String
      Get
        Return Me.myTargetKey
      End Get
      Set(ByVal Value As String)
        Me.myTargetKey = Value
      End Set
    End Property
    Public Property Type() As String
      Get
        Return Me.myType
      End Get
      Set(ByVal Value As String)
        Me.myType = Value
      End Set
    End Property

    Public Property ValueStr() As String
      Get
        Return Me.myValueStr
      End Get
      Set(ByVal Value As String)
        Me.myValueStr = Value
      End Set
    End Property

    Public Property ValueList() As CValueList
      Get
        Return Me.myValueList
      End Get
      Set(ByVal Value As CValueList)
        Me.myValueList = Value
      End Set
    End Property

    Public Property ValueMinMax() As CValueMinMax
      Get
        Return Me.myValueMinMax
      End Get
      Set(ByVal Value As CValueMinMax)
        Me.myValueMinMax = Value
      End Set
    End Property

    Public Property ValueInt() As Long
      Get
        Return Me.myValueInt
      End Get
      Set(ByVal Value As Long)
        Me.myValueInt = Value
      End Set
    End Property
    '----
    Public Property Recover() As String
      Get
        Return Me.myRecover
      End Get
      Set(ByVal Value As String)
        Me.myRecover = Value
      End Set
    End Property

    '----------------------------------------------------------------------------
    'メソッド（構築／分割）
    '----------------------------------------------------------------------------

    '--------------------------------------------------------------------------
    '機能      :コンストラクタ
    '--------------------------------------------------------------------------
    Public Sub New()

    End Sub

    '--------------------------------------------------------------------------
    '機能      :オブジェクトのコピー
    '--------------------------------------------------------------------------
    Public Function Copy() As CTargetInf

      '----------------------------------------------------------------------------
      '宣言
      '----------------------------------------------------------------------------
      Dim objNew As New CTargetInf   '新オブジェクト

      ' ValueList and ValueMinMax get new copies. TargetKey, Type, ValueStr and Recover are
      ' immutable strings, and ValueInt is a Long value, so these are assigned directly.
      With objNew
        .TargetKey = Me.TargetKey
        .Type = Me.Type
        .ValueStr = Me.ValueStr
        .ValueList = Me.ValueList.Copy
        .ValueMinMax = Me.ValueMinMax.Copy
        .ValueInt = Me.ValueInt

        .Recover = Me.Recover
      End With

      Return objNew

    End Function

    '--------------------------------------------------------------------------
    '機能      :内容等価判断処理
    '引数      :Object : CTargetInf
    '戻り値    :True/False
    '           True  : 一致
    '           False : 不一致
    '備考      :各プロパティを比較して結果を返す
    '--------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CTargetInf) As Boolean

      '----------------------------------------------------------------------------
      '宣言
      '----------------------------------------------------------------------------
      With objInfo
        ' Seven fields are checked in declaration order, and the method returns at the first one
        ' that differs. The string fields use ordinal, case-sensitive comparison.
        If Me.TargetKey.Equals(.TargetKey) = False Then
          Return False
        End If

        If Me.Type.Equals(.Type) = False Then
          Return False
        End If

        If Me.ValueStr.Equals(.ValueStr) = False Then
          Return False
        End If

        If Me.ValueList.Equals(.ValueList) = False Then
          Return False
        End If

        If Me.ValueMinMax.Equals(.ValueMinMax) = False Then
          Return False
        End If

        ' ValueInt is a Long, so this is a numeric comparison: 5 against 5 passes, and 5 against 6
        ' returns False.
        If Me.ValueInt.Equals(.ValueInt) = False Then
          Return False
        End If
        '----
        If Me.Recover.Equals(.Recover) = False Then
          Return False
        End If
      End With

      Return True

    End Function


  End Class

  ''' <summary>
  ''' Same pattern as CConstraintsList, typed for CTargetInf. It is serialized as a collection, and
  ''' its element lookups match by reference.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV61.Device.Constraints")> _
  Public Class CTargetList
    Inherits System.Collections.CollectionBase


    Public Sub New()
      ' Default constructor.
    End Sub


    Default Public Property Item(ByVal index As Integer) As CTargetInf
      Get
        Return CType(Me.List(index), CTargetInf)
      End Get
      Set(ByVal Value As CTargetInf)
        Me.List(index) = Value
      End Set
    End Property


    Public Function Add(ByVal value As CTargetInf) As Integer
      Return Me.List.Add(value)
    End Function


    Public Function IndexOf(ByVal value As CTargetInf) As Integer
      Return Me.List.IndexOf(value)
    End Function


    Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
      Me.List.Insert(index, value)
    End Sub


    Public Sub Remove(ByVal value As CTargetInf)
      Me.List.Remove(value)
    End Sub


    Public Function Contains(ByVal value As CTargetInf) As Boolean
      Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' Copies each CTargetInf in index order, so the new list shares no element objects with this
    ''' one.
    ''' </summary>
    Public Function Copy() As CTargetList

      Dim objList As New CTargetList
      Dim intLoop As Integer

      For intLoop = 0 To Me.Count - 1
        objList.Add(Me.Item(intLoop).Copy())
      Next

      Return objList

    End Function

    ''' <summary>
    ''' Returns False for Nothing or for a different count. Otherwise it stops at the first index
    ''' whose two targets differ, so the same targets in a different order count as unequal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CTargetList) As Boolean

      If objInfo Is Nothing Then
        Return False
      End If

      If objInfo.Count <> Me.Count Then
        Return False
      End If

      Dim intLoop As Integer
      For intLoop = 0 To Count - 1
        If objInfo.Item(intLoop).Equals(Me.Item(intLoop)) = False Then
          Return False
        End If
      Next

      Return True
    End Function

  End Class

  ''' <summary>
  ''' Wraps a single string Value, which starts as an empty string.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV61.Device.Constraints")> _
  Public Class CTargetValue

    Private myValue As String = ""

    Public Property Value() As String
      Get
        Return Me.myValue
      End Get
      Set(ByVal Value As String)
        Me.myValue = value
      End Set
    End Property

    Public Sub New()
    End Sub


    Public Function Copy() As CTargetValue

      Dim objNew As New CTargetValue

      With objNew
        .Value = Me.Value
      End With

      Return objNew

    End Function

    ''' <summary>
    ''' Ordinal, case-sensitive comparison, so "ON" and "On" are unequal. objInfo must not be
    ''' Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CTargetValue) As Boolean

      With objInfo
        If Me.Value.Equals(.Value) = False Then
          Return False
        End If
      End With

      Return True

    End Function


  End Class


  ''' <summary>
  ''' Trigger condition of a constraint. It has the same CONSTRAINT_TYPE_ constants and value slots
  ''' as CTargetInf, but no TargetKey and no Recover.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV61.Device.Constraints")> _
  Public Class CTriggerInf

    '----------------------------------------------------------------------------
    'プロパティー
    '----------------------------------------------------------------------------
    Private myType As String = ""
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

    Private myValueStr As String = ""
    Private myValueList As New CValueList
    Private myValueMinMax As New CValueMinMax
    Private myValueInt As Long = 0

    '--------------------------------------------------------------------------
    '機能      :プロパティー
    '--------------------------------------------------------------------------
    Public Property Type() As String
      Get
        Return Me.myType
      End Get
      Set(ByVal Value As String)
        Me.myType = Value
      End Set
    End Property

    Public Property ValueStr() As String
      Get
        Return Me.myValueStr
      End Get
      Set(ByVal Value As String)
        Me.myValueStr = Value
      End Set
    End Property

    Public Property ValueList() As CValueList
      Get
        Return Me.myValueList
      End Get
      Set(ByVal Value As CValueList)
        Me.myValueList = Value
      End Set
    End Property

    Public Property ValueMinMax() As CValueMinMax
      Get
        Return Me.myValueMinMax
      End Get
      Set(ByVal Value As CValueMinMax)
        Me.myValueMinMax = Value
      End Set
    End Property

    Public Property ValueInt() As Long
      Get
        Return Me.myValueInt
      End Get
      Set(ByVal Value As Long)
        Me.myValueInt = Value
      End Set
    End Property


    '----------------------------------------------------------------------------
    'メソッド（構築／分割）
    '----------------------------------------------------------------------------

    '--------------------------------------------------------------------------
    '機能      :コンストラクタ
    '--------------------------------------------------------------------------
    Public Sub New()

    End Sub

    '--------------------------------------------------------------------------
    '機能      :オブジェクトのコピー
    '--------------------------------------------------------------------------
    Public Function Copy() As CTriggerInf

      '----------------------------------------------------------------------------
      '宣言
      '----------------------------------------------------------------------------
      Dim objNew As New CTriggerInf   '新オブジェクト

      ' ValueList and ValueMinMax are replaced by their Copy results. Type, ValueStr and ValueInt
      ' are immutable or value types and are assigned directly.
      With objNew
        .Type = Me.Type
        .ValueStr = Me.ValueStr
        .ValueList = Me.ValueList.Copy
        .ValueMinMax = Me.ValueMinMax.Copy
        .ValueInt = Me.ValueInt
      End With

      Return objNew

    End Function

    '--------------------------------------------------------------------------
    '機能      :内容等価判断処理
    '引数      :Object : CTriggerInf
    '戻り値    :True/False
    '           True  : 一致
    '           False : 不一致
    '備考      :各プロパティを比較して結果を返す
    '--------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CTriggerInf) As Boolean

      '----------------------------------------------------------------------------
      '宣言
      '----------------------------------------------------------------------------
      With objInfo
        ' Checks Type, ValueStr, the value list, the min/max pair and ValueInt in that order, and
        ' returns False at the first mismatch.
        If Me.Type.Equals(.Type) = False Then
          Return False
        End If

        If Me.ValueStr.Equals(.ValueStr) = False Then
          Return False
        End If

        If Me.ValueList.Equals(.ValueList) = False Then
          Return False
        End If

        If Me.ValueMinMax.Equals(.ValueMinMax) = False Then
          Return False
        End If

        If Me.ValueInt.Equals(.ValueInt) = False Then
          Return False
        End If
      End With

      Return True

    End Function


  End Class

  ''' <summary>
  ''' Holds one CTargetValue and is the element type of CValueList. It exists so that each list
  ''' entry serializes as its own element containing a TargetValue.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV61.Device.Constraints")> _
  Public Class CValueInf

    '----------------------------------------------------------------------------
    'プロパティー
    '----------------------------------------------------------------------------
    Private myTargetValue As New CTargetValue 'の値


    '--------------------------------------------------------------------------
    '機能      :プロパティー
    '--------------------------------------------------------------------------
    Public Property TargetValue() As CTargetValue
      Get
        Return Me.myTargetValue
      End Get
      Set(ByVal Value As CTargetValue)
        Me.myTargetValue = Value
      End Set
    End Property

    Public Sub New()

    End Sub


    ''' <summary>
    ''' Goes through CTargetValue.Copy, so the new instance does not share its TargetValue object.
    ''' </summary>
    Public Function Copy() As CValueInf

      Dim objNew As New CValueInf   '新オブジェクト

      With objNew
        .TargetValue = Me.TargetValue.Copy
      End With

      Return objNew

    End Function

    Public Function Equals(ByVal objInfo As CValueInf) As Boolean

      With objInfo
        If Me.TargetValue.Equals(.TargetValue) = False Then
          Return False
        End If
      End With

      Return True

    End Function


  End Class

  ''' <summary>
  ''' Typed CollectionBase of CValueInf, with the same Copy rules and ordered Equals as the other
  ''' two list classes.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV61.Device.Constraints")> _
  Public Class CValueList
    Inherits System.Collections.CollectionBase


    Public Sub New()
      ' Default constructor.
    End Sub


    Default Public Property Item(ByVal index As Integer) As CValueInf
      Get
        Return CType(Me.List(index), CValueInf)
      End Get
      Set(ByVal Value As CValueInf)
        Me.List(index) = Value
      End Set
    End Property


    Public Function Add(ByVal value As CValueInf) As Integer
      Return Me.List.Add(value)
    End Function


    Public Function IndexOf(ByVal value As CValueInf) As Integer
      Return Me.List.IndexOf(value)
    End Function


    Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
      Me.List.Insert(index, value)
    End Sub


    Public Sub Remove(ByVal value As CValueInf)
      Me.List.Remove(value)
    End Sub


    Public Function Contains(ByVal value As CValueInf) As Boolean
      Return Me.List.Contains(value)
    End Function

    Public Function Copy() As CValueList

      Dim objList As New CValueList
      Dim intLoop As Integer

      For intLoop = 0 To Me.Count - 1
        objList.Add(Me.Item(intLoop).Copy())
      Next

      Return objList

    End Function

    ''' <summary>
    ''' Example: lists holding "A", "B" and "A", "C" pass the count check (2 = 2), match at index 0
    ''' and return False at index 1.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CValueList) As Boolean


      If objInfo Is Nothing Then
        Return False
      End If

      If objInfo.Count <> Me.Count Then
        Return False
      End If

      Dim intLoop As Integer
      For intLoop = 0 To Count - 1
        If objInfo.Item(intLoop).Equals(Me.Item(intLoop)) = False Then
          Return False
        End If
      Next

      Return True
    End Function

  End Class

  ''' <summary>
  ''' Min and Max are plain Long values that both default to 0. Nothing here checks that Min is no
  ''' greater than Max.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV61.Device.Constraints")> _
  Public Class CValueMinMax

    '----------------------------------------------------------------------------
    'プロパティー
    '----------------------------------------------------------------------------
    Private myMin As Long = 0
    Private myMax As Long = 0

    '--------------------------------------------------------------------------
    '機能      :プロパティー
    '--------------------------------------------------------------------------
    Public Property Min() As Long
      Get
        Return Me.myMin
      End Get
      Set(ByVal Value As Long)
        Me.myMin = Value
      End Set
    End Property

    Public Property Max() As Long
      Get
        Return Me.myMax
      End Get
      Set(ByVal Value As Long)
        Me.myMax = Value
      End Set
    End Property

    '--------------------------------------------------------------------------
    '機能      :コンストラクタ
    '--------------------------------------------------------------------------
    Public Sub New()

    End Sub

    '--------------------------------------------------------------------------
    '機能      :オブジェクトのコピー
    '--------------------------------------------------------------------------
    Public Function Copy() As CValueMinMax

      Dim objNew As New CValueMinMax

      With objNew
        .Min = Me.Min
        .Max = Me.Max
      End With

      Return objNew

    End Function

    '--------------------------------------------------------------------------
    '機能      :内容等価判断処理
    '引数      :Object : CValueMinMax
    '戻り値    :True/False
    '           True  : 一致
    '           False : 不一致
    '備考      :各プロパティを比較して結果を返す
    '--------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean

      '----------------------------------------------------------------------------
      '宣言
      '----------------------------------------------------------------------------
      With objInfo
        ' Example: Min 1/Max 10 against Min 1/Max 11 passes the Min check and returns False on
        ' Max.
        If Me.Min.Equals(.Min) = False Then
          Return False
        End If

        If Me.Max.Equals(.Max) = False Then
          Return False
        End If
      End With

      Return True

    End Function


  End Class

  ''' <summary>
  ''' A major/minor version pair, both starting at 0. It is compared and copied field by field.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV61.Device.Constraints")> _
  Public Class CXmlVersion

    '----------------------------------------------------------------------------
    'プロパティー
    '----------------------------------------------------------------------------
    Private myMajor As Integer = 0
    Private myMinor As Integer = 0

    '--------------------------------------------------------------------------
    '機能      :プロパティー
    '--------------------------------------------------------------------------
    Public Property Major() As Integer
      Get
        Return Me.myMajor
      End Get
      Set(ByVal Value As Integer)
        Me.myMajor = Value
      End Set
    End Property

    Public Property Minor() As Integer
      Get
        Return Me.myMinor
      End Get
      Set(ByVal Value As Integer)
        Me.myMinor = Value
      End Set
    End Property

    '--------------------------------------------------------------------------
    '機能      :コンストラクタ
    '--------------------------------------------------------------------------
    Public Sub New()

    End Sub

    '--------------------------------------------------------------------------
    '機能      :オブジェクトのコピー
    '--------------------------------------------------------------------------
    Public Function Copy() As CXmlVersion

      '----------------------------------------------------------------------------
      '宣言
      '----------------------------------------------------------------------------
      Dim objNew As New CXmlVersion   '新オブジェクト

      With objNew
        .Major = Me.Major
        .Minor = Me.Minor
      End With

      Return objNew

    End Function

    '--------------------------------------------------------------------------
    '機能      :内容等価判断処理
    '引数      :Object : CXmlVersion
    '戻り値    :True/False
    '           True  : 一致
    '           False : 不一致
    '備考      :各プロパティを比較して結果を返す
    '--------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean

      '----------------------------------------------------------------------------
      '宣言
      '----------------------------------------------------------------------------
      With objInfo
        ' Both parts must match. For example, (6, 1) and (6, 10) agree on Major and return False
        ' on Minor.
        If Me.Major.Equals(.Major) = False Then
          Return False
        End If

        If Me.Minor.Equals(.Minor) = False Then
          Return False
        End If
      End With

      Return True

    End Function


  End Class

End Namespace
