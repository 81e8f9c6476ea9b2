' Carries the options for one tracking information import request: a TrackTypePassword flag that
' is False until set, and a key list held in an ArrayList that starts empty. Copy, visible only
' inside this assembly, returns a new request with the same flag and its own list.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant

Namespace Data.Info

    '''---------------------------------------------------------------------------------------------''' 
    '''<summary>
    ''' 追跡情報のインポート要求情報を定義するクラス
    ''' </summary>
    '''--------------------------------------------------------------------------------------------''' 
    Public Class CTrackRequestItems

        ''' <summary>パスワードまたはプロファイルを指定(初期値)</summary>
        Private myTrackTypePassword As Boolean

        ''' <summary>キーリスト(初期値)</summary>
        Private myKeyList As New ArrayList

#Region "プロパティ"

        ''' <summary>パスワードまたはプロファイルを指定(初期値)を設定・取得します。</summary>
        ''' <value>パスワードまたはプロファイルを指定(初期値)</value>
        Public Property TrackTypePassword() As Boolean
            Set(ByVal Value As Boolean)
                myTrackTypePassword = Value
            End Set
            Get
                Return myTrackTypePassword
            End Get
        End Property

        ''' <summary>キーリスト(初期値)の設定・取得を行います。</summary>
        ''' <value>キーリスト(初期値)</value>
        Public Property KeyList() As ArrayList
            Set(ByVal Value As ArrayList)
                ' The setter stores the caller's list by reference and accepts Nothing, and with
                ' Nothing stored, Copy throws when it calls Clone.
                myKeyList = Value
            End Set
            Get
                Return myKeyList
            End Get
        End Property

#End Region

#Region "内部専用メソッド"

        ''' <summary>
        ''' 自クラスの値を返す
        ''' </summary>
        ''' <returns>自クラスの値</returns>
        Friend Function Copy() As CTrackRequestItems
            Dim myTrackRequestItems As New CTrackRequestItems

            With myTrackRequestItems
                ' Writing the private field of another instance is allowed within the same class,
                ' and the effect matches going through the property.
                .myTrackTypePassword = Me.TrackTypePassword
                ' ArrayList.Clone is shallow: the copy gets its own list, so adding or removing
                ' keys there does not touch the source, but the element objects are shared.
                .KeyList = DirectCast(Me.KeyList.Clone, ArrayList)
            End With

            Return myTrackRequestItems
        End Function

#End Region

    End Class

End Namespace
