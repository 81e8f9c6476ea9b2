' Serializable constraint data objects. CTriggerInf pairs a constraint type string with several
' value holders: a string, a CValueList of CValueInf entries, a CValueMinMax range and a Long.
' CXmlVersion carries a major/minor pair. Every class has a Copy that builds a fresh instance and
' clones nested objects through their own Copy, so CTriggerInf.Copy descends into CValueList.Copy,
' then each CValueInf.Copy, then CTargetValue.Copy. The typed Equals methods walk the same tree
' field by field and stop at the first difference.
Imports System.Xml.Serialization

Namespace Constraints
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV613.Device.Constraints")> _
    Public Class CTriggerInf
        ''' <summary>
        ''' These are candidate strings for Type. The Type setter accepts any string, and nothing in
        ''' this class checks it against this set or ties a given type to which value field is
        ''' filled.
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

        ''' <summary>
        ''' String fields start as empty strings and object fields as new instances, so Copy and
        ''' Equals can dereference them on a fresh object. Assigning Nothing through a setter makes
        ''' those methods throw.
        ''' </summary>
        Private myType As String = ""
        Private myValueStr As String = ""
        Private myValueList As New CValueList
        Private myValueMinMax As New CValueMinMax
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

        ''' <summary>
        ''' Deep copy: the strings and the Long are assigned directly, while the list and the range
        ''' are cloned. Editing the copy's ValueList or ValueMinMax therefore never changes this
        ''' instance.
        ''' </summary>
        Public Function Copy() As CTriggerInf
            Dim objExp As CTriggerInf = New CTriggerInf
            objExp.Type = Me.Type
            objExp.ValueStr = Me.ValueStr
            objExp.ValueList = Me.ValueList.Copy
            objExp.ValueMinMax = Me.ValueMinMax.Copy
            objExp.ValueInt = Me.ValueInt
            Return objExp
        End Function

        ''' <summary>
        ''' Compares Type, ValueStr, ValueList, ValueMinMax and ValueInt in that order and returns
        ''' False at the first mismatch. Strings compare with String.Equals, which is ordinal and
        ''' case-sensitive, so "a" and "A" differ. objInfo must not be Nothing, because its members
        ''' are read without a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTriggerInf) As Boolean
            Dim objExp As CTriggerInf = objInfo
            If Not (Me.Type.Equals(objExp.Type)) Then Return False
            If Not (Me.ValueStr.Equals(objExp.ValueStr)) Then Return False
            If Not (Me.ValueList.Equals(objExp.ValueList)) Then Return False
            If Not (Me.ValueMinMax.Equals(objExp.ValueMinMax)) Then Return False
            If Not (Me.ValueInt.Equals(objExp.ValueInt)) Then Return False
            objExp = Nothing
            Return True
        End Function

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create instances while
        ''' deserializing.
        ''' </summary>
        Public Sub New()
            '空のコンストラクタは必ず作成のこと
        End Sub
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV613.Device.Constraints")> _
    Public Class CValueInf
        ''' <summary>
        ''' Created eagerly so Copy and Equals have an object to call into on a new instance.
        ''' </summary>
        Private myTargetValue As New CTargetValue

        Public Property TargetValue() As CTargetValue
            Get
                Return myTargetValue
            End Get
            Set(ByVal Value As CTargetValue)
                myTargetValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Clones through CTargetValue.Copy rather than sharing the reference with the new
        ''' instance.
        ''' </summary>
        Public Function Copy() As CValueInf
            Dim objExp As CValueInf = New CValueInf
            objExp.TargetValue = Me.TargetValue.Copy
            Return objExp
        End Function

        ''' <summary>
        ''' Equality rests entirely on CTargetValue.Equals. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CValueInf) As Boolean
            Dim objExp As CValueInf = objInfo
            If Not (Me.TargetValue.Equals(objExp.TargetValue)) Then Return False
            objExp = Nothing
            Return True
        End Function

        Public Sub New()
            '空のコンストラクタは必ず作成のこと
        End Sub
    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase. Every member forwards to the inherited List, which holds
    ''' the items.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV613.Device.Constraints")> _
    Public Class CValueList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CValueInf
            Get
                ' DirectCast throws InvalidCastException if the slot holds anything other than a
                ' CValueInf. An index outside 0 to Count-1 throws ArgumentOutOfRangeException.
                Return DirectCast(List(index), CValueInf)
            End Get
            Set(ByVal Value As CValueInf)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CValueInf) As Integer
            ' Returns the zero-based position of the new item, for example 2 when the list already
            ' held two entries. CollectionBase validation rejects Nothing with
            ' ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove rely on the items' Object.Equals, which the typed Equals on
        ''' CValueInf does not override. They therefore find an entry only by reference, not by
        ''' equal content.
        ''' </summary>
        Public Function IndexOf(ByVal value As CValueInf) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CValueInf)
            ' Through CollectionBase, a value that is not in the list raises ArgumentException
            ' instead of being ignored.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CValueInf) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list holding a copy of each element in the same order. An empty list yields
        ''' an empty list because the loop runs zero times.
        ''' </summary>
        Public Function Copy() As CValueList
            Dim objExp As CValueList = New CValueList()
            For i As Integer = 0 To Count - 1
                objExp.Add(Item(i).Copy())
            Next
            Return (objExp)
        End Function

        ''' <summary>
        ''' Order-sensitive, element-wise comparison. Nothing or a different Count returns False at
        ''' once; otherwise items are matched by index, so [a, b] against [b, a] is False even
        ''' though the contents are the same.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CValueList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                ' Calls Equals on the argument's element and passes this list's element, so the
                ' result rests on CValueInf.Equals evaluated from the other list's side.
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV613.Device.Constraints")> _
    Public Class CValueMinMax
        ''' <summary>
        ''' Both bounds default to 0 and are independent. Nothing here requires Min &lt;= Max, so
        ''' Min 10 with Max 5 is stored as given.
        ''' </summary>
        Private myMin As Long = 0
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

        Public Function Copy() As CValueMinMax
            Dim objExp As CValueMinMax = New CValueMinMax
            objExp.Min = Me.Min
            objExp.Max = Me.Max
            Return objExp
        End Function

        ''' <summary>
        ''' Both bounds must match exactly. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean
            Dim objExp As CValueMinMax = objInfo
            If Not (Me.Min.Equals(objExp.Min)) Then Return False
            If Not (Me.Max.Equals(objExp.Max)) Then Return False
            objExp = Nothing
            Return True
        End Function

        Public Sub New()
            '空のコンストラクタは必ず作成のこと
        End Sub
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV613.Device.Constraints")> _
    Public Class CXmlVersion
        Private myMajor As Integer = 0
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

        Public Function Copy() As CXmlVersion
            Dim objExp As CXmlVersion = New CXmlVersion
            objExp.Major = Me.Major
            objExp.Minor = Me.Minor
            Return objExp
        End Function

        ''' <summary>
        ''' Matches only when both Major and Minor are equal, so 1.2 against 1.3 is False. No
        ''' ordering comparison is offered.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean
            Dim objExp As CXmlVersion = objInfo
            If Not (Me.Major.Equals(objExp.Major)) Then Return False
            If Not (Me.Minor.Equals(objExp.Minor)) Then Return False
            objExp = Nothing
            Return True
        End Function

        Public Sub New()
            '空のコンストラクタは必ず作成のこと
        End Sub
    End Class
End Namespace
