' Describes a constraint trigger with the same type string and value holders as CTargetInf (a
' string, a CValueList, a CValueMinMax and a Long), but without a key or Recover field. The Type
' property keeps any string; the constants offer the names, but nothing here checks Type against
' them or picks a value holder from it. Copy produces a deep duplicate. Equals compares the five
' properties one after another and stops at the first difference.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV41.Device.Constraints")> _
    Public Class CTriggerInf
        '--------------------------------------------------------------------
        ' Constants
        '--------------------------------------------------------------------
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>
        ''' These values match those in CTargetInf exactly, so a type read from one class compares
        ''' equal to the same constant of the other.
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
        Private myType As String = ""
        ''' <summary>
        ''' The string fields start empty rather than as Nothing, so the String.Equals calls in
        ''' Equals work on a freshly constructed trigger.
        ''' </summary>
        Private myValueStr As String = ""
        ''' <summary>
        ''' The list and range objects exist from construction, and Copy and Equals depend on that
        ''' because both call into them without a Nothing check.
        ''' </summary>
        Private myValueList As New CValueList()
        Private myValueMinMax As New CValueMinMax()
        Private myValueInt As Long = 0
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
        ''' The getter hands out the stored list itself, so changes made through it alter this
        ''' trigger; assigning the same list to another trigger makes both share it.
        ''' </summary>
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
#Region "Constructor/Destructor"
        '=========================================================================
        ' Constructor/Destructor
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CTriggerInf.New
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
        ' CTriggerInf.Copy
        '-------------------------------------------------------------------------
        Public Overloads Function Copy() As CTriggerInf
            Dim myDstInf As New CTriggerInf()
            With myDstInf
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' Copying the list and range gives the new trigger its own objects: after t2 =
                ' t1.Copy(), adding to t2.ValueList leaves t1.ValueList.Count unchanged.
                .ValueList = Me.ValueList.Copy()
                .ValueMinMax = Me.ValueMinMax.Copy()
                .ValueInt = Me.ValueInt
            End With
            Return (myDstInf)
        End Function
        '-------------------------------------------------------------------------
        ' CTriggerInf.Equals
        '-------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
            ' The argument must not be Nothing, because the first property read inside the With
            ' block would raise NullReferenceException.
            Dim objSrc As CTriggerInf = CType(objInfo, CTriggerInf)
            With objSrc
                If Not Me.Type.Equals(.Type) Then
                    Return (False)
                End If
                ' The comparison is ordinal, and an empty ValueStr equals only another empty
                ' string, not Nothing.
                If Not Me.ValueStr.Equals(.ValueStr) Then
                    Return (False)
                End If
                ' Compared position by position through CValueList.Equals, so the order of the
                ' values counts.
                If Not Me.ValueList.Equals(.ValueList) Then
                    Return (False)
                End If
                ' Both Min and Max must match, so a range 1..5 differs from 1..6.
                If Not Me.ValueMinMax.Equals(.ValueMinMax) Then
                    Return (False)
                End If
                ' Every value holder is compared regardless of Type, so two triggers with the same
                ' Type and ValueStr still differ when ValueInt is 0 in one and 7 in the other.
                If Not Me.ValueInt.Equals(.ValueInt) Then
                    Return (False)
                End If
            End With
            objSrc = Nothing
            Return (True)
        End Function
#End Region 'Functions
    End Class
End Namespace
