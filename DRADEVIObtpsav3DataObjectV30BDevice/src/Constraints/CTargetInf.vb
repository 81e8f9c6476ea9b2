' Holds one constraint target: a key, a type string, and the value forms such a constraint can
' carry (text, a value list, a min/max pair and a Long), plus a Recover string. The TYPE_
' constants name the expected type strings, but the Type setter takes any text, and nothing here
' ties a type to the value form it uses. Copy and Equals cover all seven stored fields, and they
' pass the nested list and range to those objects' own Copy and Equals.
Imports System
Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>ターゲット情報</summary>
    <XmlType(Namespace:="DataObjectV30B.Device.Constraints")> _
    Public Class CTargetInf

        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so on a freshly built object Equals can
        ''' call TargetKey.Equals without first checking for Nothing.
        ''' </summary>
        Private myTargetKey As String = ""
        ''' <summary>ターゲットキー値</summary>
        Public Property TargetKey() As String
            Get
                Return myTargetKey
            End Get

            Set(ByVal Value As String)
                myTargetKey = Value
            End Set
        End Property


        ''' <summary>
        ''' The TYPE_ constants below list the values this string is expected to hold. They are
        ''' Shared constants, so XmlSerializer never writes them; only the Type string itself is
        ''' serialized.
        ''' </summary>
        Private myType As String = ""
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
        ''' <summary>Type値</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get

            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property


        Private myValueStr As String = ""
        ''' <summary>ValueStr値</summary>
        Public Property ValueStr() As String
            Get
                Return myValueStr
            End Get

            Set(ByVal Value As String)
                myValueStr = Value
            End Set
        End Property


        ''' <summary>
        ''' Created together with the object, so a new target already has an empty list that Copy
        ''' and Equals can call into.
        ''' </summary>
        Private myValueList As New CValueList
        Public Property ValueList() As CValueList
            Get
                Return myValueList
            End Get

            Set(ByVal Value As CValueList)
                myValueList = Value
            End Set
        End Property


        ''' <summary>
        ''' Created together with the object, so a new target starts with Min 0 and Max 0, the
        ''' defaults of CValueMinMax.
        ''' </summary>
        Private myValueMinMax As New CValueMinMax
        ''' <summary>ValueMinMax値</summary>
        Public Property ValueMinMax() As CValueMinMax
            Get
                Return myValueMinMax
            End Get

            Set(ByVal Value As CValueMinMax)
                myValueMinMax = Value
            End Set
        End Property


        ''' <summary>
        ''' A 64-bit Long that starts at 0. Equals compares it by value, so 5 against 5 matches.
        ''' </summary>
        Private myValueInt As Long = 0
        ''' <summary>ValueInt値</summary>
        Public Property ValueInt() As Long
            Get
                Return myValueInt
            End Get

            Set(ByVal Value As Long)
                myValueInt = Value
            End Set
        End Property

        Private myRecover As String = ""
        ''' <summary>Recover値</summary>
        Public Property Recover() As String
            Get
                Return myRecover
            End Get
            Set(ByVal value As String)
                myRecover = value
            End Set
        End Property

        '// メンバ変数をディープコピーすること
        Public Function Copy() As CTargetInf

            ' Strings and the Long are assigned directly, since .NET strings cannot change after
            ' they are created. The list and the range are rebuilt through their own Copy, so
            ' later edits to the copy's values do not reach this object.
            Dim copyResult As New CTargetInf()

            With copyResult
                .TargetKey = Me.TargetKey
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                .ValueList = Me.ValueList.Copy()
                .ValueMinMax = Me.ValueMinMax.Copy()
                .ValueInt = Me.ValueInt
                .Recover = Me.Recover
            End With

            Return copyResult

        End Function

        ''' <summary>
        ''' Compares the fields in a fixed order and returns False at the first difference. String
        ''' fields use String.Equals, which is ordinal and case-sensitive, so "abc" and "ABC"
        ''' differ. Reaching the end means all seven fields matched.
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
                ' Defers to CValueList.Equals, which compares the two lists item by item by index,
                ' so the order of the list counts.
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

    End Class
End Namespace
