' Holds an offset as two strings, a direction and a value, like CCommonHorizontal without the
' enable flag. Both fields start as "". Copy duplicates them into a new instance, and Equals
' compares them ordinally, direction first.
Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonHorizontal2
#Region "インスタンス変数"
        ''' <summary>方向</summary>
        ''' <remarks></remarks>
        Private myDirection As String
        ''' <summary>値</summary>
        ''' <remarks></remarks>
        Private myValue As String
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>方向を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                ' Direction is kept as free text without validation.
                myDirection = Value
            End Set
        End Property
        ''' <summary>値を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                ' In this setter Value means the incoming parameter, so this stores the new string
                ' into myValue.
                myValue = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            '方向をコピー
            myDirection = ""
            '値をコピー
            myValue = ""

        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonHorizontal2</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonHorizontal2
            'CCommonHorizontal2の新規インスタンス生成
            Dim objNew As New CCommonHorizontal2

            '新しいインスタンスに値をコピーする
            With objNew
                ' Copying the two string references is a full copy, since strings are immutable.
                .Direction = Direction      '方向をコピー
                .Value = Value      '値をコピー
            End With

            'クローンを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
            ' Applies only to a CCommonHorizontal2-typed argument, which must not be Nothing.
            Dim objTarget As CCommonHorizontal2     '比較元

            objTarget = objInfo

            '方向が不一致の場合False
            If (Not Direction.Equals(objTarget.Direction)) Then
                Return False
            End If
            '値が不一致の場合False
            If (Not Value.Equals(objTarget.Value)) Then
                Return False
            End If

            ' Both direction and value matched.
            Return True
        End Function

#End Region

    End Class
End Namespace
