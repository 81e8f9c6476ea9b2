' Holds two text settings for a create operation: the auto-generation value and the
' overwrite-allowed value. Both start as empty strings. Copy transfers them to a new instance and
' Equals compares them ordinally, AutoInfo first. Note that the auto-generation field is exposed
' under the property name AutoInfo, which is the name used for XML serialization.
Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonCreateCondition
#Region "インスタンス変数"
        ''' <summary>自動生成</summary>
        ''' <remarks></remarks>
        Private myAuto As String
        ''' <summary>上書き登録可否</summary>
        ''' <remarks></remarks>
        Private myOverWrite As String
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>自動生成を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal Value As String)
                ' The value is stored unchecked; Nothing is accepted but makes a later Equals call
                ' on this object fail.
                myAuto = Value
            End Set
        End Property
        ''' <summary>上書き登録可否を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            '自動生成をコピー
            myAuto = ""
            '上書き登録可否をコピー
            myOverWrite = ""

        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonCreateCondition</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonCreateCondition
            'CCommonCreateConditionの新規インスタンス生成
            Dim objNew As New CCommonCreateCondition

            '新しいインスタンスに値をコピーする
            With objNew
                ' Strings are immutable, so copying the reference gives the clone its own value.
                .AutoInfo = AutoInfo        '自動生成をコピー
                .OverWrite = OverWrite      '上書き登録可否をコピー
            End With

            '準備したインスタンスを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
            ' This is picked only for a CCommonCreateCondition-typed argument; a Nothing argument
            ' raises NullReferenceException on the first read.
            Dim objTarget As CCommonCreateCondition     '比較元

            objTarget = objInfo

            '自動生成が不一致の場合False
            If (Not AutoInfo.Equals(objTarget.AutoInfo)) Then
                Return False
            End If
            '上書き登録可否が不一致の場合False
            If (Not OverWrite.Equals(objTarget.OverWrite)) Then
                Return False
            End If

            ' Both settings matched exactly.
            Return True
        End Function
#End Region
    End Class
End Namespace
