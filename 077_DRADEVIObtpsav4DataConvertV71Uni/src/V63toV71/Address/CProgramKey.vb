' Converts V63 program one-touch keys to V71 ones. The collection overload creates a new V71
' collection and adds, in source order, the result of the single-key overload. That overload
' defaults a new V71 key, copies fields through CTransferByReflection.Transfer, then sets the edit
' flag separately.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address

Namespace V63toV71.Address
    ''' <summary>
    ''' プログラムワンタッチ関連データコンバートクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

#Region "プログラムワンタッチキーの移行処理"
        ''' <summary>
        ''' アドレス帳データをコンバートする。
        ''' </summary>
        ''' <param name="sourceList">コンバートするアドレス帳データ</param>
        ''' <returns>コンバートしたアドレス帳データを返す</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV63.Device.Address.CProgramKeyCollection) _
                                     As CProgramKeyCollection

            'アドレス帳リストをコンバートする
            Dim destList As New CProgramKeyCollection

            For Each source As DataObjectV63.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            ' コンバートしたアドレス帳リストを返す
            Return destList

        End Function

        ''' <summary>
        ''' 1アドレス帳をコンバートする。
        ''' </summary>
        ''' <param name="source">コンバートするアドレス帳データ</param>
        ''' <returns>コンバートしたアドレス帳データを返す</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CProgramKey) As DataObjectV71.Device.Address.CProgramKey

            Dim dest As New DataObjectV71.Device.Address.CProgramKey
            dest.SetDefault(True)

            ' Transfer runs after SetDefault, so copied values overwrite the defaults. The edit
            ' flag is assigned afterwards through GetEditFlag, so whatever Transfer did with it is
            ' replaced.
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest


        End Function


#End Region

    End Class
End Namespace
