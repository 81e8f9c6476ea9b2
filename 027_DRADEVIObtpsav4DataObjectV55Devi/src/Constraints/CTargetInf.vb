' One target of a constraint: the key of the affected setting, a type string, four value slots
' (text, a value list, a min/max object and a Long) and a Recover string. Nothing here picks a
' slot by type; Copy and Equals always handle every field, so unused slots still take part in
' comparison.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV55.Device.Constraints")> _
    Public Class CTargetInf
        Private myTargetKey As String
        Private myType As String
        Private myValueStr As String
        Private myValueList As CValueList
        Private myValueMinMax As CValueMinMax
        ''' <summary>
        ''' Declared Long, so it holds values beyond Integer range; it starts at 0.
        ''' </summary>
        Private myValueInt As Long
        Private myRecover As String

        ''' <summary>
        ''' Named values for Type. The property does not check against them and no member here acts
        ''' on them; they are text to store and compare.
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
        ''' Strings start as "" and both value objects are created, so a fresh target can be copied
        ''' and compared; assigning Nothing to ValueList or ValueMinMax makes Copy throw
        ''' NullReferenceException, and any Nothing field on this side does the same in Equals.
        ''' </summary>
        Sub New()
            myTargetKey = ""
            myType = ""
            myValueStr = ""
            myValueList = New CValueList
            myValueMinMax = New CValueMinMax
            myValueInt = 0
            myRecover = ""
        End Sub

        Public Property TargetKey() As String
            Get
                Return myTargetKey
            End Get
            Set(ByVal value As String)
                myTargetKey = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property ValueStr() As String
            Get
                Return myValueStr
            End Get
            Set(ByVal value As String)
                myValueStr = value
            End Set
        End Property

        Public Property ValueList() As CValueList
            Get
                Return myValueList
            End Get
            Set(ByVal value As CValueList)
                myValueList = value
            End Set
        End Property

        Public Property ValueMinMax() As CValueMinMax
            Get
                Return myValueMinMax
            End Get
            Set(ByVal value As CValueMinMax)
                myValueMinMax = value
            End Set
        End Property

        Public Property ValueInt() As Long
            Get
                Return myValueInt
            End Get
            Set(ByVal value As Long)
                myValueInt = value
            End Set
        End Property

        ''' <summary>
        ''' Recover is carried by Copy and compared by Equals like the other strings; nothing else
        ''' in this class reads it.
        ''' </summary>
        Public Property Recover As String
            Get
                Return myRecover
            End Get
            Set(value As String)
                myRecover = value
            End Set
        End Property

        Public Function Copy() As CTargetInf
            Dim newObjInfo As New CTargetInf
            With newObjInfo
                .TargetKey = Me.TargetKey
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' ValueList and ValueMinMax go through their own Copy methods instead of being
                ' assigned by reference; the strings and the Long are copied as values.
                .ValueList = Me.ValueList.Copy()
                .ValueMinMax = Me.ValueMinMax.Copy()
                .ValueInt = Me.ValueInt
                .Recover = Me.Recover
            End With

            Return newObjInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
            ' objInfo must not be Nothing. Fields are checked in declaration order and the first
            ' difference returns False; two targets differing only in ValueInt, 0 against 1, are
            ' unequal even when Type does not use it.
            Dim obj As CTargetInf = objInfo
            If Not Me.TargetKey.Equals(obj.TargetKey) Then
                Return False
            ElseIf Not Me.Type.Equals(obj.Type) Then
                Return False
            ElseIf Not Me.ValueStr.Equals(obj.ValueStr) Then
                Return False
            ElseIf Not Me.ValueList.Equals(obj.ValueList) Then
                Return False
            ElseIf Not Me.ValueMinMax.Equals(obj.ValueMinMax) Then
                Return False
            ElseIf Not Me.ValueInt.Equals(obj.ValueInt) Then
                Return False
            ElseIf Not Me.Recover.Equals(obj.Recover) Then
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
