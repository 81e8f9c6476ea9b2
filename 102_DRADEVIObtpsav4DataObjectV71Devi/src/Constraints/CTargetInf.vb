' Describes one constraint target: the key it applies to, a Type text, and several value forms
' side by side, namely a string, a value list, a min and max holder and a Long, plus a Recover
' text. The class declares ten TYPE_CONSTRAINT_TYPE_ constant texts for the Type field. All value
' forms are kept together whatever the Type, and Copy and Equals handle every one of them, taking
' ValueList and ValueMinMax through their own Copy and Equals.
Namespace Constraints
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Constraints")> Public Class CTargetInf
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

        '【XML Tag】"TargetKey"
        Private myTargetKey As String = ""
        '【XML Tag】"Type"
        Private myType As String = ""
        '【XML Tag】"ValueStr"
        Private myValueStr As String = ""
        '【XML Tag】"ValueList"
        Private myValueList As CValueList = New CValueList
        '【XML Tag】"ValueMinMax"
        Private myValueMinMax As CValueMinMax = New CValueMinMax
        '【XML Tag】"ValueInt"
        Private myValueInt As Long = 0
        '【XML Tag】"Recover"
        Private myRecover As String = ""


        Public Property TargetKey() As String
            Get
                Return myTargetKey
            End Get
            Set(ByVal Value As String)
                myTargetKey = Value
            End Set
        End Property
        ''' <summary>
        ''' Type starts empty, matching none of the TYPE_CONSTRAINT_TYPE_ constants, until a caller
        ''' sets it.
        ''' </summary>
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
        ''' <summary>
        ''' ValueInt is a Long defaulting to 0, so it can hold values past the Integer range and,
        ''' unlike the other scalar fields, is not text.
        ''' </summary>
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

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CTargetInf
            Dim obj As New CTargetInf
            With obj
                .TargetKey = Me.TargetKey
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' ValueList and ValueMinMax are taken through their Copy methods; the strings and
                ' the Long are assigned directly.
                .ValueList = Me.ValueList.Copy
                .ValueMinMax = Me.ValueMinMax.Copy
                .ValueInt = Me.ValueInt
                .Recover = Me.Recover
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Every field is compared whatever the Type, so two targets with the same key and Type
        ''' still differ when any one value form differs, for example ValueInt 0 against 5 with all
        ''' strings equal. The argument and all string and nested fields of this instance must be
        ''' non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
            With objInfo
                If Not (TargetKey.Equals(.TargetKey)) Then Return False
                If Not (Type.Equals(.Type)) Then Return False
                If Not (ValueStr.Equals(.ValueStr)) Then Return False
                If Not (ValueList.Equals(.ValueList)) Then Return False
                If Not (ValueMinMax.Equals(.ValueMinMax)) Then Return False
                ' Long.Equals compares the numbers, while the strings above and below compare as
                ' case-sensitive text.
                If Not (ValueInt.Equals(.ValueInt)) Then Return False
                If Not (Recover.Equals(.Recover)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class
End Namespace

