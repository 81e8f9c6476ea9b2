' Holds a trigger condition for a constraint: a type name, a string value, a CValueList, a
' CValueMinMax and a Long value, along with a copy and a property-by-property comparison. It has
' the same value properties and type-name constants as CTargetInf but no target key or recovery
' setting. XmlSerializer writes its public read/write properties under the namespace in the
' XmlType attribute and creates instances through the public parameterless constructor. Copy and
' Equals each walk the five properties, so any new property must be added to both.
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints

    ''' <summary>
    ''' 起動制約情報を操作するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Constraints")> _
    Public Class CTriggerInf
        ''' <summary>起動制約タイプ</summary>
        Private myType As String = ""
        ''' <summary>起動制約値（文字列）</summary>
        Private myValueStr As String = ""
        ''' <summary>起動制約値（リスト）</summary>
        Private myValueList As New CValueList
        ''' <summary>制約値（最大、最小）</summary>
        Private myValueMinMax As New CValueMinMax
        ''' <summary>起動制約値（数値）</summary>
        Private myValueInt As Long = 0

        ''' <summary>
        ''' 起動制約タイプ 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>起動制約タイプ</returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                ' No check is made here. Type, ValueStr, ValueList and ValueMinMax must not be
                ' Nothing when Equals runs, because it calls a method on each of them; their field
                ' defaults keep them set.
                myType = value
            End Set
        End Property
        ''' <summary>
        ''' 起動制約値（文字列） 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>起動制約値（文字列）</returns>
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
        ''' 起動制約値（リスト） 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>起動制約値（リスト）</returns>
        ''' <remarks></remarks>
        Public Property ValueList() As CValueList
            Get
                Return myValueList
            End Get
            Set(ByVal value As CValueList)
                ' If Nothing is stored here, Copy and Equals throw a NullReferenceException when
                ' they call ValueList.Copy or ValueList.Equals.
                myValueList = value
            End Set
        End Property
        ''' <summary>
        ''' 起動制約値（最大最小） 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>起動制約値（最大最小）</returns>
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
        ''' 起動制約値（数値） 内から外へのアクセス用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>起動制約値（数値）</returns>
        ''' <remarks></remarks>
        Public Property ValueInt() As Long
            Get
                Return myValueInt
            End Get
            Set(ByVal value As Long)
                myValueInt = value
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
        ''' <create date="2011-11-07" name="new">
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
        ''' <create date="2011-11-07" name="copy">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Function Copy() As CTriggerInf
            ' Starts from a fresh instance whose fields hold their defaults, then overwrites all
            ' five properties.
            Dim wkInstance As New CTriggerInf
            With wkInstance
                .Type = Me.Type
                .ValueStr = Me.ValueStr
                ' The list and min-max parts go through their own Copy methods instead of being
                ' shared by reference, so the copy holds whatever those methods return.
                .ValueList = Me.ValueList.Copy
                .ValueMinMax = Me.ValueMinMax.Copy
                ' ValueInt is a Long, a value type, so the assignment copies the number itself.
                .ValueInt = Me.ValueInt
            End With
            Return wkInstance
        End Function

        ''' <summary>
        ''' 自身と指定したCTriggerInfを比較します
        ''' </summary>
        ''' <param name="objInfo">比較するCTriggerInf</param>
        ''' <returns>true：一致、false：不一致</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-11-07" name="equals">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
            ' objInfo must not be Nothing: its members are read without a check.
            Dim CTriggerInf As CTriggerInf = objInfo

            ' 起動制約タイプ
            If Not Me.Type.Equals(CTriggerInf.Type) Then
                Return False
            End If
            ' 起動制約値（文字列）
            If Not Me.ValueStr.Equals(CTriggerInf.ValueStr) Then
                Return False
            End If
            ' 起動制約値（リスト）
            If Not Me.ValueList.Equals(CTriggerInf.ValueList) Then
                Return False
            End If
            ' 起動制約値（最大最小）
            If Not Me.ValueMinMax.Equals(CTriggerInf.ValueMinMax) Then
                Return False
            End If
            ' 起動制約値（数値）
            If Not Me.ValueInt.Equals(CTriggerInf.ValueInt) Then
                Return False
            End If

            ' Only the local reference is cleared; the caller's object is untouched.
            CTriggerInf = Nothing
            ' Reached only when all five properties matched.
            Return True
        End Function

    End Class


End Namespace
