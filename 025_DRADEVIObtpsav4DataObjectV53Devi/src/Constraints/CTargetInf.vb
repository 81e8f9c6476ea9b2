' Holds one constraint target: a key, a type name, a recovery setting, three value forms (a
' string, a CValueList and a CValueMinMax) and a Long, along with a copy and a
' property-by-property comparison. XmlSerializer writes the public read/write properties under the
' namespace in the XmlType attribute, and it uses the public parameterless constructor to create
' instances. Copy and Equals both walk the same seven properties. A property added to the class
' must be added to both, or copies and comparisons will ignore it. Equals passes the list and
' min-max parts to those types' own Equals, so how deep that comparison goes depends on them.
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints

    ''' <summary>
    ''' ターゲット制約情報を操作するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Constraints")> _
    Public Class CTargetInf
        ''' <summary>制約ターゲットキー</summary>
        Private myTargetKey As String = ""
        ''' <summary>制約タイプ</summary>
        Private myType As String = ""
        ''' <summary>制約値（文字列）</summary>
        Private myValueStr As String = ""
        ''' <summary>制約値（リスト）</summary>
        Private myValueList As New CValueList
        ''' <summary>制約値（最大、最小）</summary>
        Private myValueMinMax As New CValueMinMax
        ''' <summary>制約値（数値）</summary>
        Private myValueInt As Long = 0
        ''' <summary>制約ターゲットリカバー時の動作（リセット時、その他対応）</summary>
        Private myRecover As String = ""

        ''' <summary>
        ''' 制約ターゲットキー 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>制約ターゲットキー</returns>
        ''' <remarks></remarks>
        Public Property TargetKey() As String
            Get
                Return myTargetKey
            End Get
            Set(ByVal value As String)
                ' No check is made here. Equals calls TargetKey.Equals, so a TargetKey set to
                ' Nothing makes Equals throw a NullReferenceException; the "" default keeps it
                ' set. The same holds for Type, ValueStr and Recover.
                myTargetKey = value
            End Set
        End Property
        ''' <summary>
        ''' 制約タイプ 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>制約タイプ</returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        ''' <summary>
        ''' 制約値（文字列） 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>制約値（文字列）</returns>
        ''' <remarks></remarks>
        Public Property ValueStr() As String
            Get
                Return myValueStr
            End Get
            Set(ByVal value As String)
                myValueStr = value
            End Set
        End Property
        ''' <summary>
        ''' 制約値（リスト） 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>制約値（リスト）</returns>
        ''' <remarks></remarks>
        Public Property ValueList() As CValueList
            Get
                Return myValueList
            End Get
            Set(ByVal value As CValueList)
                ' Nothing can be stored here, but Copy and Equals both call members of ValueList,
                ' so it must hold an instance when they run. The field starts with a new empty
                ' one. ValueMinMax follows the same rule.
                myValueList = value
            End Set
        End Property
        ''' <summary>
        ''' 制約値（最大最小） 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>制約値（最大最小）</returns>
        ''' <remarks></remarks>
        Public Property ValueMinMax() As CValueMinMax
            Get
                Return myValueMinMax
            End Get
            Set(ByVal value As CValueMinMax)
                myValueMinMax = value
            End Set
        End Property
        ''' <summary>
        ''' 制約値（数値） 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>制約値（数値）</returns>
        ''' <remarks></remarks>
        Public Property ValueInt() As Long
            Get
                Return myValueInt
            End Get
            Set(ByVal value As Long)
                myValueInt = value
            End Set
        End Property
        ''' <summary>
        ''' 制約ターゲットリカバー時の動作（リセット時、その他対応） 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>制約ターゲットリカバー時の動作（リセット時、その他対応）</returns>
        ''' <remarks></remarks>
        Public Property Recover() As String
            Get
                Return myRecover
            End Get
            Set(ByVal value As String)
                ' Recover is kept by Copy and checked by Equals like the other strings; nothing in
                ' this class acts on its value.
                myRecover = value
            End Set
        End Property

        ''' <summary>制約タイプ名称 文字列を指定：CONSTRAINT_TYPE_AND_VALUE の値を示す定数。</summary>
        Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
        ''' <summary>制約タイプ名称 文字列を指定：CONSTRAINT_TYPE_LT_MAX の値を示す定数。</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
        ''' <summary>制約タイプ名称 文字列を指定：CONSTRAINT_TYPE_LT_MIN の値を示す定数。</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
        ''' <summary>制約タイプ名称 文字列を指定：CONSTRAINT_TYPE_LT_MINMAX の値を示す定数。</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
        ''' <summary>制約タイプ名称 文字列を指定：CONSTRAINT_TYPE_LTEQ_MAX の値を示す定数。</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
        ''' <summary>制約タイプ名称 文字列を指定：CONSTRAINT_TYPE_LTEQ_MIN の値を示す定数。</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
        ''' <summary>制約タイプ名称 文字列を指定：CONSTRAINT_TYPE_LTEQ_MINMAX の値を示す定数。</summary>
        Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
        ''' <summary>制約タイプ名称 文字列を指定：CONSTRAINT_TYPE_NOT の値を示す定数。</summary>
        Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
        ''' <summary>制約タイプ名称 文字列を指定：CONSTRAINT_TYPE_OR_VALUE の値を示す定数。</summary>
        Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
        ''' <summary>制約タイプ名称 文字列を指定：CONSTRAINT_TYPE_VALUE の値を示す定数。</summary>
        Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-11-04" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Sub New()
            ' 処理なし
        End Sub

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>生成されたコピー</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-11-04" name="copy">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Function Copy() As CTargetInf
            ' The new instance comes from the public constructor, so each field first holds its
            ' default and is then overwritten in the With block below.
            Dim wkInstance As New CTargetInf
            With wkInstance
                .TargetKey = Me.TargetKey
                .Type = Me.Type
                ' Strings and the Long are assigned directly. A .NET string cannot be changed in
                ' place, so sharing it between the two objects does not let one alter the other.
                .ValueStr = Me.ValueStr
                ' The list and min-max values are passed through CValueList.Copy and
                ' CValueMinMax.Copy instead of having their references assigned, so the new object
                ' holds whatever those methods return. If either property is Nothing, this line
                ' throws a NullReferenceException.
                .ValueList = Me.ValueList.Copy
                .ValueMinMax = Me.ValueMinMax.Copy
                .ValueInt = Me.ValueInt
                .Recover = Me.Recover
            End With
            Return wkInstance
        End Function

        ''' <summary>
        ''' 自身と指定したCTargetInfを比較します
        ''' </summary>
        ''' <param name="objInfo">比較するCTargetInf</param>
        ''' <returns>true：一致、false：不一致</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-11-04" name="equals">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTargetInf) As Boolean
            ' objInfo must not be Nothing: its properties are read without a check, so a Nothing
            ' argument throws a NullReferenceException at the first comparison. The local variable
            ' is only another name for the same object.
            Dim CTargetInf As CTargetInf = objInfo

            ' 制約ターゲットキー
            If Not Me.TargetKey.Equals(CTargetInf.TargetKey) Then
                Return False
            End If

            ' 制約タイプ
            If Not Me.Type.Equals(CTargetInf.Type) Then
                Return False
            End If
            ' 制約値（文字列）
            If Not Me.ValueStr.Equals(CTargetInf.ValueStr) Then
                Return False
            End If
            ' 制約値（リスト）
            If Not Me.ValueList.Equals(CTargetInf.ValueList) Then
                Return False
            End If
            ' 制約値（最大最小）
            If Not Me.ValueMinMax.Equals(CTargetInf.ValueMinMax) Then
                Return False
            End If
            ' 制約値（数値）
            If Not Me.ValueInt.Equals(CTargetInf.ValueInt) Then
                Return False
            End If
            ' ターゲットの動作
            If Not Me.Recover.Equals(CTargetInf.Recover) Then
                Return False
            End If

            ' Setting the local variable to Nothing only drops this method's reference; the
            ' caller's object is untouched.
            CTargetInf = Nothing
            ' Reached only when all seven properties matched.
            Return True
        End Function

    End Class


End Namespace
