' Holds a consumable's remaining level as two strings: a percentage and a state. Neither is
' converted to a number or checked against a set of values. The constructor sets both to empty
' strings. Copy and Equals rely on that, because they call String methods on the properties
' without checking for Nothing.
Namespace AdminInfo.Comsumable

    ''' <summary>
    ''' 消耗品の現在の残量
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

#Region "フィールド"

        ''' <summary>
        ''' 残量(%)
        ''' </summary>
        Private myLevelPer As String
        ''' <summary>
        ''' 残量状態
        ''' </summary>
        Private myLevelState As String

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' 残量(%)の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                ' The percentage stays text. No range or numeric check is done, so "150" or "abc"
                ' is stored as given.
                myLevelPer = Value
            End Set
        End Property

        ''' <summary>
        ''' 残量状態の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty defaults make two new instances equal and let a new instance be copied
            ' straight away.
            myLevelPer = ""
            myLevelState = ""
        End Sub

#End Region

#Region "インスタンスメソッド"

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CConsumableCurrentLevel
            Dim objCopy As New CConsumableCurrentLevel
            With objCopy
                ' Strings are immutable, so sharing the references still keeps the copy
                ' independent of later reassignments.
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較する
        ''' </summary>
        ''' <param name="objInfo">比較用パラメータ</param>
        ''' <returns>True:同値/False:非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            ' objInfo must not be Nothing; reading .LevelPer from it would throw
            ' NullReferenceException.
            With objInfo

                ' The percentages are compared as text, so "50" and "050" are unequal even though
                ' they read as the same number.
                If Me.LevelPer.Equals(.LevelPer) = False Then Return False
                If Me.LevelState.Equals(.LevelState) = False Then Return False

            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
