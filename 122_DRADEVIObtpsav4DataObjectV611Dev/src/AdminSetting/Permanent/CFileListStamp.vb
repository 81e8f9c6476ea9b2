' Wraps the registered file-stamp list in an administrator settings object; Copy and Equals
' delegate to the list's own Copy and Equals.
Namespace AdminSetting.Permanent
    Public Class CFileListStamp

#Region " フィールド "
        ''' <summary>
        ''' Created eagerly so a new instance can be copied and compared at once; Copy and Equals
        ''' assume it is not Nothing.
        ''' </summary>
        Private myRegistFileStampList As New Parameter.CRegistFileStampList '登録済みファイル情報
#End Region

#Region " プロパティ "
        Public Property RegistFileStampList() As Parameter.CRegistFileStampList
            Get
                Return myRegistFileStampList
            End Get
            Set(ByVal Value As Parameter.CRegistFileStampList)
                myRegistFileStampList = Value
            End Set
        End Property
#End Region

#Region " コンストラクタ "
        '機能：インスタンス作成時の初期処理
        '引数：なし
        '戻値：なし	
        '作成：2010/mm/dd
        '更新：2010/xx/xx
        Public Sub New()
            MyBase.New()

        End Sub

#End Region

#Region " コピー "
        '機能：コピーの作成
        '引数：なし
        '戻値：コピー結果
        '作成：2010/mm/dd	
        '更新：2010/xx/xx
        Public Function Copy() As CFileListStamp
            Dim tmp As New CFileListStamp

            With tmp
                ' The list goes through its own Copy instead of sharing the reference held here.
                .RegistFileStampList = Me.RegistFileStampList.Copy
            End With

            Copy = tmp
            tmp = Nothing
        End Function
#End Region

#Region " メンバの内容を比較する "
        '機能：同じ内容かを返す
        '引数：比較対象
        '戻値：True・・・同じ内容　False・・・異なる内容
        '作成：2010/mm/dd	
        '更新：2010/xx/xx
        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean

            ' objInfo must not be Nothing; the result is whatever the list's Equals reports.
            With objInfo
                If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then Return False
            End With

            Equals = True
        End Function
#End Region

    End Class
End Namespace
