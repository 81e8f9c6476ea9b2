' Describes one constraint target as a set of plain properties: a key, a type string, a Recover
' string and four alternative value holders (a string, a CValueList, a CValueMinMax and a Long).
' The public constants list type strings for callers, but the Type property stores any string, and
' nothing in this class checks it against them or picks a value holder from it. Copy makes a deep
' duplicate by copying the list and range objects. Equals compares every property in turn, and it
' is the per-entry comparison that CTargetList.Equals calls.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV41.Device.Constraints")> _
    Public Class CTargetInf
        '--------------------------------------------------------------------
        ' Constants
        '--------------------------------------------------------------------
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>
        ''' The same ten names are declared with identical values in CTriggerInf, so a type string
        ''' taken from either class compares equal with String.Equals.
        ''' </summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"
        '--------------------------------------------------------------------
        ' Definitions
        '--------------------------------------------------------------------
        Private myTargetKey As String = ""
        ''' <summary>
        ''' Every string field starts as an empty string rather than Nothing, which lets Equals call
        ''' String.Equals on them right after construction.
        ''' </summary>
        Private myType As String = ""
        Private myValueStr As String = ""
        ''' <summary>
        ''' The list and range holders are created with the instance because Copy and Equals call
        ''' into them without a Nothing check; assigning Nothing through their setters removes that
        ''' guarantee.
        ''' </summary>
        Private myValueList As New CValueList()
        Private myValueMinMax As New CValueMinMax()
        Private myValueInt As Long = 0
        Private myRecover As String = ""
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
        ''' <summary>
        ''' The getter returns the stored list itself, not a copy, so entries added through it
        ''' change this target and any other object holding the same list.
        ''' </summary>
        Public Property ValueList() As CValueList
            Get
                Return myValueList
            End Get
            Set(ByVal Value As CValueList)
                myValueList = Value
            End Set
        End Property
        ''' <summary>
        ''' This getter also hands out the stored range object; use Copy when an independent range
        ''' is needed.
        ''' </summary>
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
#Region "Constructor/Destructor"
        '=========================================================================
        ' Constructor/Destructor
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CTargetInf.New
        '-------------------------------------------------------------------------
        Public Sub New()
            ' nothing
        End Sub
#End Region 'Constructor/Destructor
#Region "Functions"
        '=========================================================================
        ' Functions
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CTargetInf.Copy
        '-------------------------------------------------------------------------
        Public Overloads Function Copy() As CTargetInf
            Dim myDstInf As New CTargetInf()
            With myDstInf
                .TargetKey = Me.TargetKey
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' Copying ValueList and ValueMinMax creates new objects, so later edits to the
                ' copy's list or range do not reach the original. The strings and the Long are
                ' assigned directly, because strings are immutable and Long is a value type.
                .ValueList = Me.ValueList.Copy()
                .ValueMinMax = Me.ValueMinMax.Copy()
                .ValueInt = Me.ValueInt
                .Recover = Me.Recover
            End With
            Return (myDstInf)
        End Function
        '-------------------------------------------------------------------------
        ' CTargetInf.Equals
        '-------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
            ' The argument must not be Nothing: the first property read through the With block
            ' would raise NullReferenceException.
            Dim objSrc As CTargetInf = CType(objInfo, CTargetInf)
            With objSrc
                ' String.Equals is ordinal and case-sensitive here, so a key "abc" does not equal
                ' "ABC". Checks stop at the first differing property, which makes the order of the
                ' checks irrelevant to the result.
                If Not Me.TargetKey.Equals(.TargetKey) Then
                    Return (False)
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return (False)
                End If
                If Not Me.ValueStr.Equals(.ValueStr) Then
                    Return (False)
                End If
                ' CValueList.Equals compares the lists position by position, so the same values in
                ' a different order make the targets unequal.
                If Not Me.ValueList.Equals(.ValueList) Then
                    Return (False)
                End If
                ' CValueMinMax.Equals reads its argument directly, so the other target's
                ' ValueMinMax must not be Nothing.
                If Not Me.ValueMinMax.Equals(.ValueMinMax) Then
                    Return (False)
                End If
                ' Every value holder is compared whatever Type holds, so two targets with the same
                ' Type and ValueStr still differ when ValueInt is 0 in one and 7 in the other.
                If Not Me.ValueInt.Equals(.ValueInt) Then
                    Return (False)
                End If
                If Not Me.Recover.Equals(.Recover) Then
                    Return (False)
                End If
            End With
            objSrc = Nothing
            Return (True)
        End Function
#End Region 'Functions
    End Class
End Namespace
