' Describes the condition that triggers a constraint: a constraint type string plus the value in
' four alternative forms (string, value list, min/max, Long). It has the same layout as CTargetInf
' minus the target key and recover string, and it follows the same rules. The constructor fills
' every member so none is Nothing. Copy clones the list and the min/max through their own Copy.
' Equals compares all five members in order and returns at the first difference.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV515s.Device.Constraints")> _
    Public Class CTriggerInf
        Private myType As String
        Private myValueStr As String
        Private myValueList As CValueList
        Private myValueMinMax As CValueMinMax
        ''' <summary>
        ''' Defaults to 0 and is compared with Long.Equals, which is a value comparison.
        ''' </summary>
        Private myValueInt As Long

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
        ''' XmlSerializer needs this constructor. It also keeps every reference member non-null,
        ''' which Copy and Equals depend on.
        ''' </summary>
        Public Sub New()
            myType = ""
            myValueStr = ""
            myValueList = New CValueList()
            myValueMinMax = New CValueMinMax()
            myValueInt = 0
        End Sub

        Public Function Copy() As CTriggerInf
            Dim retObj As New CTriggerInf
            With retObj
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' CValueList.Copy builds a new list of copied CValueInf entries, so changing the
                ' clone's list leaves this one unchanged.
                .ValueList = Me.ValueList.Copy()
                .ValueMinMax = Me.ValueMinMax.Copy()
                .ValueInt = Me.ValueInt
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' All value forms take part, whatever Type holds. Two triggers that differ only in
        ''' ValueList, one with 0 entries and one with 1, are unequal at the ValueList step. objInfo
        ''' must not be Nothing.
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

        '''<exclude/>
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        '''<exclude/>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        '''<exclude/>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        '''<exclude/>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        '''<exclude/>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        '''<exclude/>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        '''<exclude/>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        '''<exclude/>
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        '''<exclude/>
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        '''<exclude/>
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"
    End Class
End Namespace
