' Describes one target of a constraint: the setting key it applies to, a constraint type string,
' the value in four alternative forms (string, value list, min/max, Long) and a recover string.
' The constructor sets every member to an empty or zero value. Copy and Equals rely on this
' because they call methods on each member without a null check. Copy clones the two object
' members through their own Copy and assigns the rest. Equals compares all seven members in
' declaration order and returns False at the first difference.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV515s.Device.Constraints")> _
    Public Class CTargetInf
        Private myTargetKey As String
        Private myType As String
        Private myValueStr As String
        Private myValueList As CValueList
        Private myValueMinMax As CValueMinMax
        ''' <summary>
        ''' Long, so it defaults to 0 and is copied and compared by value.
        ''' </summary>
        Private myValueInt As Long
        Private myRecover As String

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

        ''' <summary>
        ''' Every string field starts as "" rather than Nothing. Equals calls String.Equals on them,
        ''' so if a setter later stores Nothing, Equals on this instance throws.
        ''' </summary>
        Public Sub New()
            myTargetKey = ""
            myType = ""
            myValueStr = ""
            myValueList = New CValueList()
            myValueMinMax = New CValueMinMax()
            myValueInt = 0
            myRecover = ""

        End Sub

        Public Function Copy() As CTargetInf
            Dim retObj As New CTargetInf
            With retObj
                .TargetKey = Me.TargetKey
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' ValueList.Copy builds a new list of copied entries. ValueMinMax is likewise
                ' copied through its own Copy instead of being shared by assignment.
                .ValueList = Me.ValueList.Copy()
                .ValueMinMax = Me.ValueMinMax.Copy()
                .ValueInt = Me.ValueInt
                .Recover = Me.Recover
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' Every value form is compared, whatever Type holds. For example, two targets with the
        ''' same key, type and ValueStr but with ValueInt 0 and 5 are unequal. Strings compare
        ''' ordinally and case-sensitively, and objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTargetInf) As Boolean
            With objInfo
                If Me.TargetKey.Equals(.TargetKey) = False Then
                    Return False
                End If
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
                If Me.Recover.Equals(.Recover) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Values that Type may take. Nothing in this class compares Type with them, and
        ''' XmlSerializer does not write constants.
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
    End Class
End Namespace
