' Carries one trigger entry: a Type string plus four value slots (a string, a CValueList, a
' CValueMinMax and a Long), with a deep Copy and a field-by-field Equals. The constructor fills
' every slot, so Copy and Equals can reach into the list and range without checks unless a caller
' assigns Nothing to them. Type is free text. The TYPE_ constants are the named values offered for
' it, but nothing here checks that Type matches one, or ties a type to a particular slot.
Namespace Constraints
    <System.Xml.Serialization.XmlTypeAttribute( _
        Namespace:="DataObjectV23.Device.Constraints")> _
    Public Class CTriggerInf
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Private myType As String
        ''' <summary>
        ''' Equals compares Type by ordinal string match, so a Type spelled in another case would
        ''' not equal one set from these constants.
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
        Public Property ValueStr() As String
            Get
                Return Me.myValueStr
            End Get
            Set(ByVal Value As String)
                Me.myValueStr = Value
            End Set
        End Property
        Public Property ValueList() As CValueList
            Get
                Return Me.myValueList
            End Get
            Set(ByVal Value As CValueList)
                Me.myValueList = Value
            End Set
        End Property
        Public Property ValueMinMax() As CValueMinMax
            Get
                Return Me.myValueMinMax
            End Get
            Set(ByVal Value As CValueMinMax)
                Me.myValueMinMax = Value
            End Set
        End Property
        Public Property ValueInt() As Long
            Get
                Return Me.myValueInt
            End Get
            Set(ByVal Value As Long)
                Me.myValueInt = Value
            End Set
        End Property




        ' ConstraintsValueInf
        Private myValueStr As String
        Private myValueList As CValueList
        Private myValueMinMax As CValueMinMax
        Private myValueInt As Long

        ''' <summary>
        ''' All slots start filled, so two freshly built instances are equal under Equals: empty
        ''' Type and ValueStr, empty lists, 0/0 ranges and ValueInt 0 all match.
        ''' </summary>
        Public Sub New()
            myType = ""

            ' ConstraintsValueInf
            myValueStr = ""
            myValueList = New CValueList

            myValueMinMax = New CValueMinMax

            myValueInt = 0
        End Sub

        ''' <summary>
        ''' The list and range go through their own Copy, so editing the copy's ValueList or
        ''' ValueMinMax leaves this object unchanged. Strings are immutable and the Long is a value
        ''' type, so plain assignment is enough for those.
        ''' </summary>
        Public Function Copy() As CTriggerInf
            Dim myCopy As New CTriggerInf
            With myCopy
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                .ValueList = Me.ValueList.Copy
                .ValueMinMax = Me.ValueMinMax.Copy
                .ValueInt = Me.ValueInt
            End With

            Return myCopy
        End Function
        ''' <summary>
        ''' Checks Type, ValueStr, ValueList, ValueMinMax and ValueInt in that order and returns
        ''' False at the first mismatch; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTriggerInf) As Boolean

            Dim Target As CTriggerInf = objInfo
            If Me.Type.Equals(Target.Type) = False Then
                Return False
            End If
            If Me.ValueStr.Equals(Target.ValueStr) = False Then
                Return False
            End If
            If Me.ValueList.Equals(Target.ValueList) = False Then
                Return False
            End If
            If Me.ValueMinMax.Equals(Target.ValueMinMax) = False Then
                Return False
            End If
            If Me.ValueInt.Equals(Target.ValueInt) = False Then
                Return False
            End If
            Target = Nothing

            Return True
        End Function

    End Class
End Namespace
