' Describes one target of a constraint. It holds the key of the component the constraint applies
' to, a comparison type, a Recover string, and the value holders the type may draw on: a string,
' an OR list of values, a min/max pair and a Long. The constructor sets all seven fields to empty
' strings, zero or fresh empty objects, so no field starts as Nothing. Copy and Equals both handle
' all seven fields, copying the list and the min/max pair through their own Copy methods. The
' TYPE_ constants have the same string values as those on CTriggerInf.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' CTargetInfオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.Constraints")> _
    Public Class CTargetInf

#Region "定数宣言"
        
        ''' <summary>Type(トリガー条件比較タイプ)</summary>
        ''' <remarks>条件and(CONSTRAINT_TYPE_AND_VALUE)</remarks>
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>Type(トリガー条件比較タイプ)</summary>
        ''' <remarks>MAX未満(CONSTRAINT_TYPE_LT_MAX)</remarks>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        ''' <summary>Type(トリガー条件比較タイプ)</summary>
        ''' <remarks>MIN未満(CONSTRAINT_TYPE_LT_MIN)</remarks>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        ''' <summary>Type(トリガー条件比較タイプ)</summary>
        ''' <remarks>MINMAX範囲内(CONSTRAINT_TYPE_LT_MINMAX)</remarks>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        ''' <summary>Type(トリガー条件比較タイプ)</summary>
        ''' <remarks>MAX以下(CONSTRAINT_TYPE_LTEQ_MAX)</remarks>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        ''' <summary>Type(トリガー条件比較タイプ)</summary>
        ''' <remarks>MIN以下(CONSTRAINT_TYPE_LTEQ_MIN)</remarks>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        ''' <summary>Type(トリガー条件比較タイプ)</summary>
        ''' <remarks>MINMAX範囲内あるいは等号(CONSTRAINT_TYPE_LTEQ_MINMAX)</remarks>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        ''' <summary>Type(トリガー条件比較タイプ)</summary>
        ''' <remarks>NOT(value )(CONSTRAINT_TYPE_NOT)</remarks>
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        ''' <summary>Type(トリガー条件比較タイプ)</summary>
        ''' <remarks>条件or(CONSTRAINT_TYPE_OR_VALUE)</remarks>
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        ''' <summary>Type(トリガー条件比較タイプ)</summary>
        ''' <remarks>=単一値(CONSTRAINT_TYPE_VALUE)</remarks>
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"

#End Region 'privateメンバ定数宣言

#Region "privateメンバー"

        ''' <summary>対象キー</summary>
        Private myTargetKey As String

        ''' <summary>条件タイプ</summary>
        Private myType As String

        ''' <summary>トリガーの値</summary>
        Private myValueStr As String

        ''' <summary>or条件List</summary>
        Private myValueList As CValueList

        ''' <summary>Min/Maxの値</summary>
        Private myValueMinMax As CValueMinMax

        ''' <summary>単一値</summary>
        Private myValueInt As Long

        ''' <summary>復元値</summary>
        Private myRecover As String

#End Region 'privateメンバ変数宣言

#Region "publicメンバ"

        ''' <summary>対象キー</summary>
        Public Property TargetKey() As String
            Get
                Return Me.myTargetKey
            End Get
            Set(ByVal Value As String)
                ' Any string is accepted; no check ties TargetKey to an existing component.
                Me.myTargetKey = Value
            End Set
        End Property

        ''' <summary>条件タイプ</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                ' No check limits Type to the TYPE_ constants, and setting Type does not clear or
                ' fill the value holders it might use.
                Me.myType = Value
            End Set
        End Property

        ''' <summary>トリガーの値</summary>
        Public Property ValueStr() As String
            Get
                Return Me.myValueStr
            End Get
            Set(ByVal Value As String)
                Me.myValueStr = Value
            End Set
        End Property

        ''' <summary>or条件List</summary>
        Public Property ValueList() As CValueList
            Get
                Return myValueList
            End Get
            Set(ByVal Value As CValueList)
                ' Setting ValueList or ValueMinMax to Nothing makes later Copy and Equals calls on
                ' this instance throw, since both dereference them without a check.
                myValueList = Value
            End Set
        End Property

        ''' <summary>Min/Maxの値</summary>
        Public Property ValueMinMax() As CValueMinMax
            Get
                Return myValueMinMax
            End Get
            Set(ByVal Value As CValueMinMax)
                myValueMinMax = Value
            End Set
        End Property

        ''' <summary>単一値</summary>
        Public Property ValueInt() As Long
            Get
                Return Me.myValueInt
            End Get
            Set(ByVal Value As Long)
                ' Stored as a Long, so it holds integer values only and defaults to 0.
                Me.myValueInt = Value
            End Set
        End Property

        ''' <summary>復元値</summary>
        Public Property Recover() As String
            Get
                Return Me.myRecover
            End Get
            Set(ByVal Value As String)
                Me.myRecover = Value
            End Set
        End Property

#End Region 'publicメンバ

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' The strings start empty rather than Nothing. Equals calls .Equals on TargetKey,
            ' Type, ValueStr and Recover, and would throw on a field that is Nothing.
            Me.myTargetKey = ""
            Me.myType = ""
            Me.myValueStr = ""
            ' The value list and the min/max pair are created for every instance whatever Type is
            ' set later, so Copy and Equals can always call into them. A part that is never filled
            ' stays an empty list or 0/0.
            Me.myValueList = New CValueList
            Me.myValueMinMax = New CValueMinMax
            ' This is the same default as an unset Long. Writing it out keeps all seven fields
            ' visibly initialised together.
            Me.myValueInt = 0
            Me.myRecover = ""
        End Sub

#End Region 'コンストラクタ

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CTargetInf

            Dim instance As CTargetInf

            instance = New CTargetInf

            With instance
                ' The strings and the Long are assigned directly because strings are immutable and
                ' Long is a value type. Only the two object-valued fields need their own Copy.
                .TargetKey = Me.TargetKey
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' Copying these means adding or removing OR values, or changing bounds on the
                ' clone, leaves the source target untouched.
                .ValueList = Me.ValueList.Copy()
                .ValueMinMax = Me.ValueMinMax.Copy()
                .ValueInt = Me.ValueInt
                .Recover = Me.Recover
            End With
            Return instance
        End Function

#End Region 'Copy

#Region "Equals"

        ''' <summary>
        ''' オブジェクト同一評価
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns> True:同一, False:非同一</returns>
        Public Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
            ' Every field is compared regardless of Type, and the first mismatch returns False.
            ' For example, two targets with Type TYPE_CONSTRAINT_TYPE_VALUE and the same ValueInt,
            ' but ValueMinMax of 0/0 and 1/5, pass the earlier checks and return False at the
            ' ValueMinMax check. objInfo must not be Nothing.
            With objInfo
                If Not TargetKey.Equals(.TargetKey) Then
                    Return False
                End If
                If Not Type.Equals(.Type) Then
                    Return False
                End If
                If Not ValueStr.Equals(.ValueStr) Then
                    Return False
                End If
                ' This delegates to CValueList.Equals, which compares entries by position, so the
                ' same OR values in a different order are unequal.
                If Not ValueList.Equals(.ValueList) Then
                    Return False
                End If
                If Not ValueMinMax.Equals(.ValueMinMax) Then
                    Return False
                End If
                ' A plain numeric comparison of the two Longs: 5 against 5 passes, and 5 against 6
                ' returns False.
                If Not ValueInt.Equals(.ValueInt) Then
                    Return False
                End If
                ' Recover is compared ordinally like the other strings, so an empty Recover
                ' differs from any non-empty one.
                If Not Recover.Equals(.Recover) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region 'Equals

    End Class

End Namespace
