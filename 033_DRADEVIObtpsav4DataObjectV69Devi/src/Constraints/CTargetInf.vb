' One constraint target: the key of the setting it affects, a Type string, candidate values in
' several shapes (a string, a CValueList, a CValueMinMax and a Long) and a Recover string. Type is
' meant to hold one of the TYPE_CONSTRAINT_ constants, which repeat those in CTriggerInf, but no
' code here ties Type to any value field. Copy and Equals therefore always carry and compare all
' seven fields, whatever the Type. Each field starts non-Nothing, which Equals relies on.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.Constraints")> _
Public Class CTargetInf
#Region "  DECLARATION  "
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
    Private myTargetKey As String = ""
    Private myType As String = ""
    Private myValueStr As String = ""
    Private myValueList As New CValueList
    Private myValueMinMax As New CValueMinMax
    ''' <summary>
    ''' A Long, so values beyond the Integer range fit; it defaults to 0, which Equals cannot tell
    ''' apart from a 0 that was set explicitly.
    ''' </summary>
    Private myValueInt As Long = 0
    Private myRecover As String = ""
#End Region

#Region "  PROPERTIES "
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
#End Region

#Region "  METHODS  "
    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CTargetInf
        Dim info As New CTargetInf

        With info
            ' Strings and the Long are assigned directly, since strings are immutable and Long is
            ' a value type; the two collection-like members are replaced by their Copy results, so
            ' the copy does not share them.
            .TargetKey = TargetKey
            .Type = Type
            .ValueStr = ValueStr
            .ValueList = ValueList.Copy()
            .ValueMinMax = ValueMinMax.Copy()
            .ValueInt = ValueInt
            .Recover = Recover
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CTargetInf) As Boolean
        With objInfo
            ' Comparison runs in declaration order and returns at the first difference; string
            ' fields compare ordinally and case-sensitively, so "Abc" and "abc" differ, and a
            ' string property set to Nothing on this side throws.
            If Not TargetKey.Equals(.TargetKey) Then Return False
            If Not Type.Equals(.Type) Then Return False
            If Not ValueStr.Equals(.ValueStr) Then Return False
            If Not ValueList.Equals(.ValueList) Then Return False
            If Not ValueMinMax.Equals(.ValueMinMax) Then Return False
            If Not ValueInt.Equals(.ValueInt) Then Return False
            If Not Recover.Equals(.Recover) Then Return False
        End With

        Return True
    End Function

#End Region
End Class
End Namespace
