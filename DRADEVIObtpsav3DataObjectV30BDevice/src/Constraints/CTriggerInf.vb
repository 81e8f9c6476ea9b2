' Holds one trigger condition shaped like a constraint target but without a key or Recover string:
' a type string plus a text value, a value list, a min/max range and a Long. The TYPE_ constants
' give the expected type strings, though the setter accepts any text. Copy rebuilds the nested
' list and range, and Equals compares the five fields one after another.
Imports System

Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Constraints")> _
Public Class CTriggerInf

    ''' <summary>
    ''' Every field starts non-Nothing (empty strings, a fresh list and range, and zero), which Copy
    ''' and Equals rely on when they call members of each field.
    ''' </summary>
    Private myType As String = ""
    Private myValueStr As String = ""
    Private myValueList As CValueList = New CValueList
    Private myValueMinMax As CValueMinMax = New CValueMinMax
    Private myValueInt As Long = 0

#Region "Constraint typeの定義"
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
#End Region

    Public Property Type() As String
        Get
            Return (myType)
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Public Property ValueStr() As String
        Get
            Return (myValueStr)
        End Get
        Set(ByVal Value As String)
            myValueStr = Value
        End Set
    End Property

    Public Property ValueList() As CValueList
        Get
            Return (myValueList)
        End Get
        Set(ByVal Value As CValueList)
            myValueList = Value
        End Set
    End Property

    Public Property ValueMinMax() As CValueMinMax
        Get
            Return (myValueMinMax)
        End Get
        Set(ByVal Value As CValueMinMax)
            myValueMinMax = Value
        End Set
    End Property

    Public Property ValueInt() As Long
        Get
            Return (myValueInt)
        End Get
        Set(ByVal Value As Long)
            myValueInt = Value
        End Set
    End Property

    ''' <summary>
    ''' [myClass] is in brackets because MyClass is a Visual Basic keyword. Assigning to Copy at the
    ''' end sets the function's return value.
    ''' </summary>
    Public Function Copy() As CTriggerInf
        Dim [myClass] As CTriggerInf = New CTriggerInf

        With [myClass]
            .Type = Me.Type
            .ValueStr = Me.ValueStr
            ' The list and the range go through their own Copy, so the new trigger holds separate
            ' instances. The strings and the Long are plain assignments.
            .ValueList = Me.ValueList.Copy()
            .ValueMinMax = Me.ValueMinMax.Copy()
            .ValueInt = Me.ValueInt
        End With

        Copy = [myClass]
    End Function

    '自身というか呼び出し元と、objInfoを比較する
    Public Function Equals(ByVal objInfo As CTriggerInf) As Boolean
        ' Checks the fields in order and returns False at the first mismatch. Getting through the
        ' If chain means all five matched, and Equals = True then sets the result. Strings compare
        ' ordinally and case-sensitively, and the value list compares by position.
        With objInfo
            If (Me.Type.Equals(.Type) = False) Then
                Return (False)
            ElseIf (Me.ValueStr.Equals(.ValueStr) = False) Then
                Return (False)
            ElseIf (Me.ValueList.Equals(.ValueList) = False) Then
                Return (False)
            ElseIf (Me.ValueMinMax.Equals(.ValueMinMax) = False) Then
                Return (False)
            ElseIf (Me.ValueInt.Equals(.ValueInt) = False) Then
                Return (False)
            Else
            End If
        End With

        Equals = True

    End Function

End Class

End Namespace
