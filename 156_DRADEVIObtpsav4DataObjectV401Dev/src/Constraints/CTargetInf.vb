' Holds one constraint target: a target key, a value type string, the value in string, list,
' min-max or 64-bit integer form, and a recover key. The constructor fills every field with an
' empty string, zero or a new empty object. As a result, Copy and Equals can call members on each
' field without a null check, as long as no property is later set to Nothing. Copy and Equals walk
' the same seven fields, so a new field must be added to both of them and to the constructor.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' 制約条件情報の種類を保持するクラスです。
    ''' </summary>
    ''' <remarks>制約条件情報を管理します。</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV401.Device.Constraints")> _
    Public Class CTargetInf

        ' Declaration
        ''' <summary>
        ''' ターゲットキー
        ''' </summary>
        Private myTargetKey As String
        ''' <summary>
        ''' Valueタイプ
        ''' </summary>
        Private myType As String
        ''' <summary>
        ''' Valueタイプが値の場合、値
        ''' </summary>
        Private myValueStr As String
        ''' <summary>
        ''' Valueタイプがリストの場合、候補リスト
        ''' </summary>
        Private myValueList As CValueList
        ''' <summary>
        ''' Valueタイプが整数の場合、最小値と最大値
        ''' </summary>
        Private myValueMinMax As CValueMinMax
        ''' <summary>
        ''' Valueタイプが整数の場合、値
        ''' </summary>
        Private myValueInt As Int64

        ''' <summary>
        ''' 復旧ターゲットキー
        ''' </summary>
        Private myRecover As String



        '' <constants group="Condition Type">
        ''' <summary>制約条件の種別 [コンフィグレーション条件 & 値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 < 最大値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 < 最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 < 最大値<=最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 <= 最大値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 <= 最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 <= 最大値<=最小値]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 NOT Key=Value]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 OR Key=Value]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        ''' <summary>制約条件の種別 [コンフィグレーション条件 Key=Value]</summary>
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"
        '' </constants>


        ' Property
        Public Property TargetKey() As String
            Get
                Return myTargetKey
            End Get
            Set(ByVal Value As String)
                myTargetKey = Value
            End Set
        End Property
        ''' <summary>
        ''' The TYPE_CONSTRAINT_* constants are string kind names; this setter stores any text as
        ''' given and checks it against none of them.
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
        Public Property ValueInt() As Int64
            Get
                Return myValueInt
            End Get
            Set(ByVal Value As Int64)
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

        ' Constructor
        Public Sub New()
            ' Empty strings rather than Nothing let String.Equals in Equals run on every string
            ' field.
            myTargetKey = ""
            myType = ""
            myValueStr = ""
            ' ValueList and ValueMinMax start as fresh empty objects, so Copy can call their Copy
            ' methods even on a newly built instance.
            myValueList = New CValueList
            myValueMinMax = New CValueMinMax
            myValueInt = 0
            myRecover = ""
        End Sub

        ' Method
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CTargetInf
            ' Strings and the Int64 are assigned directly because they are immutable or value
            ' types. The two object fields are duplicated through their own Copy methods instead
            ' of assigning the references.
            Dim Info As New CTargetInf

            With Info
                .TargetKey = TargetKey
                .Type = Type
                .ValueStr = ValueStr
                .ValueList = ValueList.Copy
                .ValueMinMax = ValueMinMax.Copy
                .ValueInt = ValueInt
                .Recover = Recover
            End With

            Copy = Info
        End Function
        ''' <summary>
        ''' 指定された CTargetInfオブジェクトと等しいかどうかを表します。
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
            ' Overloads adds this typed form beside the inherited Equals(Object), so calls through
            ' an Object reference, such as IList.Contains or IndexOf, do not reach it. objInfo
            ' must not be Nothing. Fields are checked in declaration order, and the method returns
            ' False at the first difference.
            With objInfo
                ' String.Equals compares ordinally and is case-sensitive, so keys "A1" and "a1"
                ' differ.
                If TargetKey.Equals(.TargetKey) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If ValueStr.Equals(.ValueStr) = False Then Return False
                ' List and range equality are delegated to the Equals methods of those objects.
                If ValueList.Equals(.ValueList) = False Then Return False
                If ValueMinMax.Equals(.ValueMinMax) = False Then Return False
                If ValueInt.Equals(.ValueInt) = False Then Return False
                If Recover.Equals(.Recover) = False Then Return False
            End With

            ' Reached only when all seven fields matched.
            Return True
        End Function
    End Class
End Namespace
