' Holds one trigger constraint as a type string plus four value forms: a string, a list of values,
' a min/max range and a 64-bit integer. The constructor fills every field with an empty string,
' zero or a new sub-object. Copy and Equals rely on that, because they call into ValueList and
' ValueMinMax without checking for Nothing. Copy builds a deep copy by calling each nested type's
' own Copy. Equals compares field by field and hands the list and the range to CValueList.Equals
' and CValueMinMax.Equals.
Imports System.Xml.Serialization

Namespace Constraints
''' <summary>
''' CTriggerInf Class ()<br/>
''' </summary>
<XmlType(Namespace:="DataObjectV42.Device.Constraints")> _
Public Class CTriggerInf

    ''' <summary>Value of CONSTRAINT_TYPE_AND_VALUE</summary>
    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal value As String)
            Me.myType = value
        End Set
    End Property

    ''' <summary>String Value</summary>
    Public Property ValueStr() As String
        Get
            Return Me.myValueStr
        End Get
        Set(ByVal value As String)
            Me.myValueStr = value
        End Set
    End Property

    ''' <summary>List of Value</summary>
    Public Property ValueList() As CValueList
        Get
            Return Me.myValueList
        End Get
        Set(ByVal value As CValueList)

            ' Any CValueList is accepted here, including Nothing, and Copy and Equals then raise
            ' NullReferenceException when they reach it.
            Me.myValueList = value
        End Set
    End Property

    ''' <summary>Xml of range Value</summary>
    Public Property ValueMinMax() As CValueMinMax
        Get
            Return Me.myValueMinMax
        End Get
        Set(ByVal value As CValueMinMax)
            Me.myValueMinMax = value
        End Set
    End Property

    ''' <summary>Integer value</summary>
    Public Property ValueInt() As Int64
        Get
            Return Me.myValueInt
        End Get
        Set(ByVal value As Int64)
            Me.myValueInt = value
        End Set
    End Property

    ''' <summary>CONSTRAINT_TYPE_AND_VALUE</summary>
    Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
    ''' <summary>CONSTRAINT_TYPE_LT_MAX</summary>
    Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
    ''' <summary>CONSTRAINT_TYPE_LT_MIN</summary>
    Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
    ''' <summary>CONSTRAINT_TYPE_LT_MINMAX</summary>
    Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
    ''' <summary>CONSTRAINT_TYPE_LTEQ_MAX</summary>
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
    ''' <summary>CONSTRAINT_TYPE_LTEQ_MIN</summary>
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
    ''' <summary>CONSTRAINT_TYPE_LTEQ_MINMAX</summary>
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
    ''' <summary>CONSTRAINT_TYPE_NOT</summary>
    Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
    ''' <summary>CONSTRAINT_TYPE_OR_VALUE</summary>
    Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
    ''' <summary>CONSTRAINT_TYPE_VALUE</summary>
    Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"

#Region " Constructor "
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>
    ''' Initialization of constructor.
    ''' </remarks>
    Public Sub New()

        ' Type is a plain string that nothing checks against the TYPE_ constants above; it starts
        ' empty rather than Nothing so Equals can call Type.Equals on it.
        myType = ""
        myValueStr = ""
        ' Both sub-objects are created here, so a new instance has an empty list and a range of 0
        ' to 0 instead of Nothing.
        myValueList = New CValueList()
        myValueMinMax = New CValueMinMax
        myValueInt = 0

    End Sub
#End Region

    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CTriggerInf
        Dim objNew As New CTriggerInf()
        With objNew
            .Type = Me.Type
            .ValueStr = Me.ValueStr
            ' ValueList.Copy copies each CValueInf down to its string, so adding to or editing the
            ' copy's list leaves this instance's list unchanged.
            .ValueList = Me.ValueList.Copy
            .ValueMinMax = Me.ValueMinMax.Copy
            .ValueInt = Me.ValueInt
        End With
        Return objNew
    End Function

    ''' <summary>
    '''　objInfo を判別する事により比較の一致を判別します。<br/>
    '''　判別に使用する項目：<br/>
    '''　・<br/>
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>
    ''' True  : 一致<br/>
    ''' False : 不一致
    ''' </returns>
    Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
        ' objInfo must not be Nothing, because the first access to .Type raises
        ' NullReferenceException.
        With objInfo

            ' String.Equals is ordinal and case-sensitive, so "CONSTRAINT_TYPE_NOT" and
            ' "constraint_type_not" do not match.
            If Me.Type.Equals(.Type) = False Then
                Return False
            End If

            If Me.ValueStr.Equals(.ValueStr) = False Then
                Return False
            End If
            ' Lists match only with the same count and pairwise equal items in the same order; [a,
            ' b] and [b, a] are unequal even though they hold the same values.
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
        ' The checks run in field order and stop at the first difference, so True is reached only
        ' when all five fields match.
        Return True
    End Function

    Private myType As String
    Private myValueStr As String
    Private myValueList As CValueList
    Private myValueMinMax As CValueMinMax
    Private myValueInt As Int64

End Class
End Namespace
