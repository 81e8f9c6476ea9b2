' Wraps the paper-size counter settings collection so it can be copied and compared as one
' setting. Copy passes the collection to its own Copy, and Equals returns the collection's own
' Equals result.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 双書－カウンターの永続オプション設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCounter

        '****************************************************
        '属性プロパティ定義
        '****************************************************

        ''' <summary>用紙サイズ カウンター設定</summary>
        Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
            Get
                Return mySizeCounterSettingList
            End Get
            Set(ByVal Value As Parameter.CSizeCounterSettingCollection)
                ' Accepts Nothing, but Copy and Equals then have no collection to call. The field
                ' is created at construction, so a new instance has one.
                mySizeCounterSettingList = Value
            End Set
        End Property

        '****************************************************
        'メンバー変数定義
        '****************************************************
        Private mySizeCounterSettingList As New Parameter.CSizeCounterSettingCollection    '用紙サイズ カウンター設定

        '****************************************************
        'メソッド定義
        '****************************************************

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCounter
            Dim th As New CCounter
            With th
                .SizeCounterSettingList = SizeCounterSettingList.Copy
            End With
            Return th
        End Function

        ''' <summary>
        ''' 一致比較 
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致(True)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCounter) As Boolean
            With objInfo
                ' The result is exactly the collection's own Equals result. objInfo must not be
                ' Nothing.
                If SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace
