' Groups two counter settings, a size-counter collection and a function-count setting, into one
' administrator data object. Copy duplicates each member through its own Copy. Equals compares
' each member through its own Equals and stops at the first mismatch.
Namespace AdminSetting.Permanent

    '機能：管理者設定-カウンター情報を抽象化したクラス
    '作成：2007/mm/dd
    '更新：2007/08/09 
    Public Class CCounter

#Region " フィールド "
        ''' <summary>
        ''' Both members are created eagerly, so a new instance can be copied or compared at once;
        ''' assigning Nothing through a setter makes Copy and Equals throw NullReferenceException.
        ''' </summary>
        Private mySizeCounterSettingList As New Parameter.CSizeCounterSettingCollection
        Private myFunctionCountSetting As New Parameter.CFunctionCountSetting

#End Region

#Region " プロパティ "

        '機能：サイズカウンター集計設定コレクションの設定、又は取得を行う
        '引数：サイズカウンター集計設定コレクション
        '戻値：サイズカウンター集計設定コレクション
        '作成：2012/xx/xx
        '更新：
        Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
            Get
                Return Me.mySizeCounterSettingList
            End Get
            Set(ByVal Value As Parameter.CSizeCounterSettingCollection)
                Me.mySizeCounterSettingList = Value
            End Set
        End Property
        '機能：ファンクション集計設定の設定、又は取得を行う
        '引数：ファンクション集計設定
        '戻値：ファンクション集計設定
        '作成：2013/xx/xx
        '更新：
        Public Property FunctionCountSetting() As Parameter.CFunctionCountSetting
            Get
                Return Me.myFunctionCountSetting
            End Get
            Set(ByVal Value As Parameter.CFunctionCountSetting)
                Me.myFunctionCountSetting = Value
            End Set
        End Property
#End Region

#Region " コンストラクタ "
        '機能：インスタンス作成時の初期処理
        '引数：なし
        '戻値：なし	
        '作成：2007/mm/dd
        '更新：2010/04/13
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region " パブリック関数 "
        '機能：オブジェクトのコピーを返す
        '引数：なし
        '戻値：オブジェクトのコピー
        '作成：2007/mm/dd
        '更新：2008/xx/xx
        Public Function Copy() As CCounter
            Dim objCopy As New CCounter

            With objCopy
                ' Each member goes through its own Copy instead of sharing the reference held
                ' here.
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy
                .FunctionCountSetting = Me.FunctionCountSetting.Copy
            End With

            Copy = objCopy
            objCopy = Nothing
        End Function
        '機能：同じ内容かを返す
        '引数：比較対象
        '戻値：True:同じ内容、False:異なる内容
        '作成：2012/xx/xx
        '更新：
        Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean

            ' objInfo must not be Nothing. The size-counter collection is compared first, and a
            ' mismatch there returns False without looking at the function-count setting.
            With objInfo
                If Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then Return False
                If Me.FunctionCountSetting.Equals(.FunctionCountSetting) = False Then Return False
            End With

            ' Reached only when both members matched.
            Return True

        End Function

#End Region

    End Class
End Namespace
