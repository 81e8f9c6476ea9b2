' Holds one offset setting as three strings: an enable flag, a direction and a value. The
' constructor initialises all three to "". Copy transfers them to a new instance, and Equals
' compares them ordinally in the order Enable, Direction, Value. CCommonPositionAdjust in this
' document holds one of these as its Horizontal part and relies on this Copy and Equals.
Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonHorizontal
#Region "インスタンス変数"
        ''' <summary>有効かどうか</summary>
        ''' <remarks></remarks>
        Private myEnable As String
        ''' <summary>方向</summary>
        ''' <remarks></remarks>
        Private myDirection As String
        ''' <summary>値</summary>
        ''' <remarks></remarks>
        Private myValue As String
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>有効かどうかを取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' The enable flag is text such as "true"; it is stored without conversion, so its
                ' spelling matters to Equals.
                myEnable = Value
            End Set
        End Property
        ''' <summary>方向を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                ' The direction is stored as free text; no set of allowed values is enforced here.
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
                ' Inside this setter, Value is the parameter and not the property, so this assigns
                ' the incoming string to the field.
                myValue = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            '有効かどうかをコピー
            myEnable = ""
            '方向をコピー
            myDirection = ""
            '値をコピー
            myValue = ""

        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonHorizontal</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonHorizontal
            'CCommonHorizontalの新規インスタンス生成
            Dim objNew As New CCommonHorizontal

            '新しいインスタンスに値をコピーする
            With objNew
                ' Enable, Direction and Value are strings, so assigning them copies them fully.
                .Enable = Enable      '有効かどうかをコピー
                .Direction = Direction      '方向をコピー
                .Value = Value      '値をコピー
            End With

            'クローンを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
            ' An Overloads that applies only to CCommonHorizontal arguments; a Nothing objInfo
            ' raises NullReferenceException on the first check.
            Dim objTarget As CCommonHorizontal     '比較元

            objTarget = objInfo

            '有効かどうかが不一致の場合False
            If (Not Enable.Equals(objTarget.Enable)) Then
                Return False
            End If
            '方向が不一致の場合False
            If (Not Direction.Equals(objTarget.Direction)) Then
                Return False
            End If
            '値が不一致の場合False
            If (Not Value.Equals(objTarget.Value)) Then
                Return False
            End If

            ' All three fields matched exactly.
            Return True
        End Function

#End Region

    End Class
End Namespace
