' Describes a trigger with the same value shapes as CTargetInf (type string, text, value list,
' min/max range, integer), but without a target key or Recover field. Copy assigns the scalar
' fields and rebuilds ValueList and ValueMinMax through their own Copy, so the clone shares no
' mutable parts with the original. Equals checks the five fields in order and returns False at the
' first mismatch.
Imports System
Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>トリガ情報</summary>
    <XmlType(Namespace:="DataObjectV30.Device.Constraints")> _
    Public Class CTriggerInf

        ''' <summary>
        ''' Type accepts any string. The constants list the named constraint kinds with the same
        ''' texts as in CTargetInf, but nothing here checks Type against them.
        ''' </summary>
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
        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Private myValueStr As String = ""
        ''' <summary>myValueStr</summary>
        Public Property ValueStr() As String
            Get
                Return myValueStr
            End Get
            Set(ByVal Value As String)
                myValueStr = Value
            End Set
        End Property

        ''' <summary>
        ''' Both nested objects start non-Nothing. Copy and Equals need this because they call
        ''' methods on them without checks.
        ''' </summary>
        Private myValueList As New CValueList
        ''' <summary>myValueList</summary>
        Public Property ValueList() As CValueList
            Get
                Return myValueList
            End Get
            Set(ByVal Value As CValueList)
                myValueList = Value
            End Set
        End Property

        Private myValueMinMax As New CValueMinMax
        ''' <summary>myValueMinMax</summary>
        Public Property ValueMinMax() As CValueMinMax
            Get
                Return myValueMinMax
            End Get
            Set(ByVal Value As CValueMinMax)
                myValueMinMax = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to 0, which Equals treats as an ordinary value, so an unset ValueInt equals one
        ''' explicitly set to 0.
        ''' </summary>
        Private myValueInt As Long = 0
        ''' <summary>myValueInt</summary>
        Public Property ValueInt() As Long
            Get
                Return myValueInt
            End Get
            Set(ByVal Value As Long)
                myValueInt = Value
            End Set
        End Property

        Public Function Copy() As CTriggerInf
            Dim copyTarget As CTriggerInf
            copyTarget = New CTriggerInf()

            With copyTarget
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' Calling Copy here, not assigning the reference, keeps later edits to the clone's
                ' value list or range out of this instance.
                .ValueList = Me.ValueList.Copy()
                .ValueMinMax = Me.ValueMinMax.Copy()
                .ValueInt = Me.ValueInt
            End With
            Return copyTarget

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. ValueInt is compared with Long.Equals. ValueList must match
        ''' in count and order, so lists [A,B] and [B,A] are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTriggerInf) As Boolean
            With objInfo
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
End Namespace
