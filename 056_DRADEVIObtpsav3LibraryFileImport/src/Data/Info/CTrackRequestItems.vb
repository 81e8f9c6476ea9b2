' Holds the request options for importing TRACK entries: whether tracks whose type carries a
' password are overwritten, and a list of search keys. Copy and SetV3DataObject both give this
' object its own ArrayList through Clone instead of sharing the source list.
Namespace Data.Info
    Public Class CTrackRequestItems

#Region "内部変数"
        Private myTrackTypePassword As Boolean
        Private myKeyList As New ArrayList
#End Region

#Region "公開プロパティ"

        ''' <summary>
        ''' トラック種別にパスワードを持つトラックの上書き　True: 家パスワードつきのトラックは上書きの対象とする
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TrackTypePassword() As Boolean
            Get
                Return myTrackTypePassword
            End Get
            Set(ByVal value As Boolean)
                myTrackTypePassword = value
            End Set
        End Property

        ''' <summary>
        ''' 検索キー用のリスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Property KeyList() As ArrayList
            Get
                Return myKeyList
            End Get
            Set(ByVal value As ArrayList)
                myKeyList = value
            End Set
        End Property

#End Region

#Region "内部プロパティコピー"

        '''' <summary>
        '''' トラック情報オブジェクトのコピーを返す
        '''' </summary>
        '''' <value></value>
        '''' <returns></returns>
        '''' <remarks></remarks>
        Friend Function Copy() As CTrackRequestItems


            Dim c As New CTrackRequestItems

            With c
                ' Writes the private field of the new instance directly, which Visual Basic allows
                ' within the same class; the effect is the same as setting TrackTypePassword.
                .myTrackTypePassword = TrackTypePassword
                ' ArrayList.Clone is shallow: it makes a new list holding the same element
                ' references. Adding or removing keys in one list does not affect the other. A
                ' KeyList set to Nothing makes this line throw.
                .KeyList = CType(KeyList.Clone, ArrayList)
            End With

            Return c

        End Function

#End Region

#Region "V3オブジェクト用処理"
        Friend Sub SetV3DataObject(ByVal objRequest As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest)

            Dim data As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.CTrackRequestItems = _
                objRequest.TrackRequestItems

            Me.myTrackTypePassword = data.TrackTypePassword
            Me.KeyList = CType(data.KeyList.Clone, ArrayList)

            data = Nothing

        End Sub

#End Region

    End Class
End Namespace
