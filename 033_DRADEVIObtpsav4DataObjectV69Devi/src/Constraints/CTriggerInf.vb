' The condition part of a constraint: a Type string plus value fields in several shapes (a string,
' a CValueList, a CValueMinMax and a Long). It carries the same TYPE_CONSTRAINT_ constants and
' value fields as CTargetInf but has no target key or Recover. Copy and Equals handle every value
' field whatever the Type, since nothing here chooses among them by Type.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.Constraints")> _
Public Class CTriggerInf
#Region "  DECLARATION  "
    ''' <summary>
    ''' Type is meant to hold one of these ten names, but the setter accepts any string; CTargetInf
    ''' declares the same ten names separately, so nothing keeps the two sets in step.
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
#End Region

#Region "  ATTRIBUTES  "
    Private myType As String = ""
    Private myValueStr As String = ""
    Private myValueList As New CValueList
    Private myValueMinMax As New CValueMinMax
    ''' <summary>
    ''' Defaults to 0, so a trigger whose value was never set compares equal to one set to 0.
    ''' </summary>
    Private myValueInt As Long = 0
#End Region

#Region "  PROPERTIES "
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
#End Region

#Region "  METHODS  "
    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CTriggerInf
        Dim info As New CTriggerInf

        With info
            ' Strings and the Long are carried over as they are; the list and min/max members go
            ' through their own Copy, so edits to the copy stay local.
            .Type = Type
            .ValueStr = ValueStr
            .ValueList = ValueList.Copy()
            .ValueMinMax = ValueMinMax.Copy()
            .ValueInt = ValueInt
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CTriggerInf) As Boolean
        With objInfo
            ' Stops at the first differing field in declaration order; string fields are compared
            ' ordinally, and a Nothing argument or a Nothing string on this side throws.
            If Not Type.Equals(.Type) Then Return False
            If Not ValueStr.Equals(.ValueStr) Then Return False
            If Not ValueList.Equals(.ValueList) Then Return False
            If Not ValueMinMax.Equals(.ValueMinMax) Then Return False
            If Not ValueInt.Equals(.ValueInt) Then Return False
        End With

        Return True
    End Function

#End Region
End Class
End Namespace
