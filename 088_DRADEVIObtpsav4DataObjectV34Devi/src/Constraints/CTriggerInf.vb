' Holds one constraint trigger: a type string and a value given as a single string, a CValueInf
' list, a Min/Max range or a Long. Unlike CTargetInf it has no target key and no recovery string.
' Copy duplicates the nested list and range through their own Copy methods and assigns the rest,
' and Equals compares the five fields in turn, stopping at the first difference.
Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.Constraints")> Public Class CTriggerInf
#Region "メンバー定数"
    ''' <summary>値自体を参照するタイプ。</summary>
    Public Const TYPE_CONSTRAINT_TYPE_AND_VALUE As String = "CONSTRAINT_TYPE_AND_VALUE"
    ''' <summary>未満をテストするための制約式</summary>
    Public Const TYPE_CONSTRAINT_TYPE_LT_MAX As String = "CONSTRAINT_TYPE_LT_MAX"
    ''' <summary>より大きいことをテストするための制約式</summary>
    Public Const TYPE_CONSTRAINT_TYPE_LT_MIN As String = "CONSTRAINT_TYPE_LT_MIN"
    ''' <summary>
    ''' Like the other constants, this is only a string; no member of this class reads Type or
    ''' compares it with these values.
    ''' </summary>
    Public Const TYPE_CONSTRAINT_TYPE_LT_MINMAX As String = "CONSTRAINT_TYPE_LT_MINMAX"
    ''' <summary>以下をテストするための制約式</summary>
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MAX As String = "CONSTRAINT_TYPE_LTEQ_MAX"
    ''' <summary>以上をテストするための制約式</summary>
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MIN As String = "CONSTRAINT_TYPE_LTEQ_MIN"
    Public Const TYPE_CONSTRAINT_TYPE_LTEQ_MINMAX As String = "CONSTRAINT_TYPE_LTEQ_MINMAX"
    ''' <summary>否定条件を表す制約。</summary>
    Public Const TYPE_CONSTRAINT_TYPE_NOT As String = "CONSTRAINT_TYPE_NOT"
    ''' <summary>複数の値を取る</summary>
    Public Const TYPE_CONSTRAINT_TYPE_OR_VALUE As String = "CONSTRAINT_TYPE_OR_VALUE"
    ''' <summary>値自体を参照するタイプ。</summary>
    Public Const TYPE_CONSTRAINT_TYPE_VALUE As String = "CONSTRAINT_TYPE_VALUE"

#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' Defaults are an empty string, new nested instances and 0, so Copy and Equals work on a fresh
    ''' object; putting Nothing into a field through its setter makes them throw
    ''' NullReferenceException.
    ''' </summary>
    Private myType As String = ""
    Private myValueStr As String = ""
    Private myValueList As CValueList = New CValueList()
    Private myValueMinMax As CValueMinMax = New CValueMinMax()
    Private myValueInt As Long = 0

#End Region

#Region "プロパティ"
    ''' <summary>ターゲットタイプ</summary>
    ''' <value>"TARGET_TYPE_CC"、"TARGET_TYPE_ENGINE"のいずれかを設定する</value>
    ''' <returns>"TARGET_TYPE_CC"、"TARGET_TYPE_ENGINE"のいずれかを返す</returns>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal value As String)
            myType = value
        End Set
    End Property
    ''' <summary>値が1つまたは指定されていない場合</summary>
    ''' <value>文字列データ</value>
    ''' <returns>文字列データ</returns>
    Public Property ValueStr() As String
        Get
            Return myValueStr
        End Get
        Set(ByVal value As String)
            myValueStr = value
        End Set
    End Property
    ''' <summary>値が複数ある場合に個々に値を表すデータを保持するリストプロパティ</summary>
    ''' <value>CValueListのインスタンス</value>
    ''' <returns>個々に属性を保持するCValueListのインスタンス</returns>
    Public Property ValueList() As CValueList
        Get
            Return myValueList
        End Get
        Set(ByVal value As CValueList)
            ' Stores the given instance by reference, so changes the caller makes to it afterwards
            ' are seen here.
            myValueList = value
        End Set
    End Property
    ''' <summary>値が範囲で指定されている場合</summary>
    ''' <value>CValueMinMaxのインスタンス</value>
    ''' <returns>最小値、最大値を持つCValueMinMaxのインスタンス</returns>
    Public Property ValueMinMax() As CValueMinMax
        Get
            Return myValueMinMax
        End Get
        Set(ByVal value As CValueMinMax)
            myValueMinMax = value
        End Set
    End Property
    ''' <summary>値がInteger型で指定されている場合</summary>
    ''' <value>値となるInteger型の値</value>
    ''' <returns>値がInteger型で指定されている場合返す</returns>
    Public Property ValueInt() As Long
        Get
            Return myValueInt
        End Get
        Set(ByVal value As Long)
            myValueInt = value
        End Set
    End Property
#End Region

#Region "コンストラクタ・デストラクタ定義"
#End Region

#Region "コピー・比較"
    ''' <summary>
    ''' クラスの内容をコピーする
    ''' </summary>
    ''' <returns>コピーした該当クラスのコピー</returns>
    Public Function Copy() As CTriggerInf
        Dim dstCls As New CTriggerInf
        ' Only the list and the range are deep-copied; the strings and the Long need no more than
        ' assignment.
        With dstCls
            .Type = Me.Type
            .ValueStr = Me.ValueStr
            .ValueList = Me.ValueList.Copy()
            .ValueMinMax = Me.ValueMinMax.Copy()
            .ValueInt = Me.ValueInt
        End With
        Return dstCls
    End Function
    ''' <summary>
    ''' クラスの内容を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するデータ</param>
    ''' <returns>同一か</returns>
    Public Overloads Function Equals(ByVal objInfo As CTriggerInf) As Boolean
        ' A Nothing argument throws NullReferenceException. Strings compare ordinally and
        ' case-sensitively, and the list comparison depends on entry order.
        With objInfo
            If Not (Me.Type.Equals(.Type)) Then Return False
            If Not (Me.ValueStr.Equals(.ValueStr)) Then Return False
            If Not (Me.ValueList.Equals(.ValueList)) Then Return False
            If Not (Me.ValueMinMax.Equals(.ValueMinMax)) Then Return False
            If Not (Me.ValueInt.Equals(.ValueInt)) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
