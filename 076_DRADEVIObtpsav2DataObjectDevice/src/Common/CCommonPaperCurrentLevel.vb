' Holds the current paper level in two forms, a percentage string and a state string. Both start
' as "". Copy transfers both values to a new instance, and Equals compares them ordinally, the
' percentage first. The percentage is text, so no numeric range is enforced.
Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonPaperCurrentLevel
#Region "インスタンス変数"
        ''' <summary>紙の現在の値を%レベルで表記した数値</summary>
        ''' <remarks></remarks>
        Private myLevelPer As String
        ''' <summary>紙の現在の値を状態で表現</summary>
        ''' <remarks></remarks>
        Private myLevelState As String
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>紙の現在の値を%レベルで表記した数値を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                ' The percentage is stored as text; nothing limits it to a valid percentage range
                ' or checks that it is numeric.
                myLevelPer = Value
            End Set
        End Property
        ''' <summary>紙の現在の値を状態で表現を取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                ' The state text is stored as given, independently of LevelPer; nothing keeps the
                ' two consistent.
                myLevelState = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            '紙の現在の値を%レベルで表記した数値をコピー
            myLevelPer = ""
            '紙の現在の値を状態で表現をコピー
            myLevelState = ""

        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonPaperCurrentLevel</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonPaperCurrentLevel
            'CCommonPaperCurrentLevelの新規インスタンス生成
            Dim objNew As New CCommonPaperCurrentLevel

            '新しいインスタンスに値をコピーする
            With objNew
                ' Copying string references fully copies the values, since strings are immutable.
                .LevelPer = LevelPer      '紙の現在の値を%レベルで表記した数値をコピー
                .LevelState = LevelState      '紙の現在の値を状態で表現をコピー
            End With

            'クローンを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean
            ' Used only for CCommonPaperCurrentLevel-typed arguments; objInfo must be non-Nothing.
            Dim objTarget As CCommonPaperCurrentLevel     '比較元

            objTarget = objInfo

            '紙の現在の値を%レベルで表記した数値が不一致の場合False
            If (Not LevelPer.Equals(objTarget.LevelPer)) Then
                Return False
            End If
            '紙の現在の値を状態で表現が不一致の場合False
            If (Not LevelState.Equals(objTarget.LevelState)) Then
                Return False
            End If

            ' Both the percentage and the state text matched.
            Return True
        End Function

#End Region

    End Class
End Namespace
