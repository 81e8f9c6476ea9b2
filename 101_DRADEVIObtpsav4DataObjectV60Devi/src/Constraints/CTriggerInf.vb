' Describes the condition that fires a constraint: a comparison type string plus the value holders
' it may use. These are a string, an OR list of CValueInf entries, a min/max pair and a Long. The
' TYPE_ constants name ten comparison kinds, but this class never evaluates a condition or checks
' Type against them; it only stores, copies and compares the data. Every value holder is populated
' whatever Type is, and Copy and Equals treat all five fields alike. CConstraintsInf owns one
' instance as its TriggerInf.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' 制約発動条件情報データオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.Constraints")> _
    Public Class CTriggerInf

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

#End Region 'privateメンバ変数宣言

#Region "publicメンバ"

        ''' <summary>条件タイプ</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                ' Changing Type leaves the value holders as they are, so values set for an earlier
                ' type remain and still count in Equals.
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
                ' Assigning Nothing here or to ValueMinMax makes Copy and Equals on this instance
                ' throw, since both dereference these fields directly.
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
                ' Kept as a Long separately from ValueStr; the two are not synchronised, so
                ' setting one leaves the other unchanged.
                Me.myValueInt = Value
            End Set
        End Property

#End Region 'publicメンバ

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' The strings start empty rather than Nothing, so Equals can call Type.Equals and
            ' ValueStr.Equals on a new trigger.
            Me.myType = ""
            Me.myValueStr = ""
            ' Both objects are built here even if Type never uses them, giving an empty list and a
            ' 0/0 range that Copy and Equals can dereference.
            Me.myValueList = New CValueList
            Me.myValueMinMax = New CValueMinMax
            Me.myValueInt = 0
        End Sub

#End Region 'コンストラクタ

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CTriggerInf

            Dim instance As CTriggerInf

            instance = New CTriggerInf

            With instance
                ' The strings and the Long are assigned directly; only the list and the range need
                ' their own Copy to keep the clone independent.
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' Each CValueInf in the list is cloned, so editing the copy's OR values does not
                ' reach the source trigger.
                .ValueList = Me.ValueList.Copy()
                .ValueMinMax = Me.ValueMinMax.Copy()
                .ValueInt = Me.ValueInt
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
        Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
            ' Fields are compared in the order Type, ValueStr, ValueList, ValueMinMax, ValueInt,
            ' and the first mismatch returns False. objInfo must not be Nothing.
            With objInfo
                If Not Type.Equals(.Type) Then
                    Return False
                End If
                If Not ValueStr.Equals(.ValueStr) Then
                    Return False
                End If
                ' Order-sensitive: an OR list holding A, B does not equal one holding B, A,
                ' because CValueList compares by index.
                If Not ValueList.Equals(.ValueList) Then
                    Return False
                End If
                ' Unused parts still count. A trigger of type TYPE_CONSTRAINT_TYPE_VALUE with a
                ' leftover range of 1/5 differs from one with 0/0, even when ValueInt is the same.
                If Not ValueMinMax.Equals(.ValueMinMax) Then
                    Return False
                End If
                ' A numeric comparison of Longs: 0 against 0 passes, and 0 against 1 returns
                ' False.
                If Not ValueInt.Equals(.ValueInt) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region 'Equals

    End Class
End Namespace
