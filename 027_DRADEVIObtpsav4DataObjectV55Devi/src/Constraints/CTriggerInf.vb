' Describes what triggers a constraint: a type string and four value slots, text, a value list, a
' min/max object and a Long. Nothing here selects a slot by type; Copy and Equals always handle
' all five fields, so unused slots still take part in comparison.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV55.Device.Constraints")> _
    Public Class CTriggerInf
        Private myType As String
        Private myValueStr As String
        Private myValueList As CValueList
        Private myValueMinMax As CValueMinMax
        ''' <summary>
        ''' Declared Long, so it holds values beyond Integer range; it starts at 0.
        ''' </summary>
        Private myValueInt As Long

        ''' <summary>
        ''' Named values for Type. The property does not check against them and no member here acts
        ''' on them; they are only text to store and compare.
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
        ''' Strings start as "" and both value objects are created so a fresh trigger can be copied
        ''' and compared; assigning Nothing to ValueList or ValueMinMax makes Copy throw
        ''' NullReferenceException, and any Nothing field on this side does the same in Equals.
        ''' </summary>
        Sub New()
            myType = ""
            myValueStr = ""
            myValueList = New CValueList
            myValueMinMax = New CValueMinMax
            myValueInt = 0
        End Sub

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

        Public Function Copy() As CTriggerInf
            Dim newObjInfo As New CTriggerInf
            With newObjInfo
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' Value objects go through their own Copy methods instead of being assigned by
                ' reference; the strings and the Long are copied as values.
                .ValueList = Me.ValueList.Copy()
                .ValueMinMax = Me.ValueMinMax.Copy()
                .ValueInt = Me.ValueInt
            End With
            Return newObjInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
            ' objInfo must not be Nothing. Fields are checked in declaration order; two triggers
            ' differing only in ValueInt, 0 against 1, are unequal even when Type does not use it.
            Dim obj As CTriggerInf = objInfo
            If Not Me.Type.Equals(obj.Type) Then
                Return False
            ElseIf Not Me.ValueStr.Equals(obj.ValueStr) Then
                Return False
            ElseIf Not Me.ValueList.Equals(obj.ValueList) Then
                Return False
            ElseIf Not Me.ValueMinMax.Equals(obj.ValueMinMax) Then
                Return False
            ElseIf Not Me.ValueInt.Equals(obj.ValueInt) Then
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
