' Describes one constraint target: a key, a constraint type and several value slots of different
' shapes (a string, a value list, a min/max range object and a 64-bit integer), plus a recover
' setting. The constructor gives every field a non-Nothing value, and Copy and Equals rely on that
' because they call into each field without checks. Copy deep-copies the list and the range
' through their own Copy methods. Equals compares all seven fields in declaration order and
' returns False at the first difference.
Imports System.Xml.Serialization

Namespace Constraints
''' <summary>
''' CTargetInf Class ()<br/>
''' </summary>
<XmlType(Namespace:="DataObjectV42.Device.Constraints")> _
Public Class CTargetInf

    ''' <summary>Target identifier</summary>
    Public Property TargetKey() As String
        Get
            Return Me.myTargetKey
        End Get
        Set(ByVal value As String)
            Me.myTargetKey = value
        End Set
    End Property
    ''' <summary>Type</summary>
    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal value As String)
            ' Any string is accepted; the TYPE_CONSTRAINT_ constants below give the spellings this
            ' class defines, but nothing here enforces them.
            Me.myType = value
        End Set
    End Property

    ''' <summary>String value</summary>
    Public Property ValueStr() As String
        Get
            Return Me.myValueStr
        End Get
        Set(ByVal value As String)
            Me.myValueStr = value
        End Set
    End Property

    ''' <summary>List of Value</summary>
    ''' <value>CValueList</value>
    Public Property ValueList() As CValueList
        Get
            Return Me.myValueList
        End Get
        Set(ByVal value As CValueList)

            Me.myValueList = value
        End Set
    End Property

    ''' <summary>Xml of MinMax range</summary>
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
            ' Int64 keeps the full 64-bit range, so values beyond the Int32 range fit without
            ' overflow.
            Return Me.myValueInt
        End Get
        Set(ByVal value As Int64)
            Me.myValueInt = value
        End Set
    End Property

    ''' <summary>Recover CJM or NA and Other</summary>
    Public Property Recover() As String
        Get
            Return Me.myRecover
        End Get
        Set(ByVal value As String)
            ' Recover is free text and defaults to empty; no check limits it to particular values.
            Me.myRecover = value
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

        ' Every string starts as "" and each object slot as a new instance, so a freshly
        ' constructed target can be copied or compared at once; assigning Nothing to any of them
        ' through a setter makes Copy and Equals throw.
        myTargetKey = ""
        myType = ""
        myValueStr = ""
        myValueList = New CValueList()
        myValueMinMax = New CValueMinMax
        myValueInt = 0
        myRecover = ""

    End Sub
#End Region

    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CTargetInf
        Dim objNew As New CTargetInf()
        With objNew
            .TargetKey = Me.TargetKey
            .Type = Me.Type
            .ValueStr = Me.ValueStr
            ' ValueList and ValueMinMax are copied through their Copy methods, so the new target
            ' gets its own instances; the strings and the Int64 are immutable or values, so plain
            ' assignment is enough for them.
            .ValueList = Me.ValueList.Copy
            .ValueMinMax = Me.ValueMinMax.Copy
            .ValueInt = Me.ValueInt
            .Recover = Me.Recover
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
    Public Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
        ' objInfo must not be Nothing, because the With block reads each of its fields.
        With objInfo

            ' Key and type are checked first, so a mismatch there returns before any value slot or
            ' nested object is compared.
            If Me.TargetKey.Equals(.TargetKey) = False Then
                Return False
            End If
            If Me.Type.Equals(.Type) = False Then
                Return False
            End If


            ' Every value slot is compared whatever Type holds, so two targets with the same key
            ' and type but a differing slot, for example ValueInt 0 against 5, compare unequal.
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
            If Me.Recover.Equals(.Recover) = False Then
                Return False
            End If

        End With
        Return True
    End Function


    Private myTargetKey As String
    Private myType As String
    Private myValueStr As String
    Private myValueList As CValueList
    Private myValueMinMax As CValueMinMax
    Private myValueInt As Int64
    Private myRecover As String

End Class
End Namespace
