' Converts program-key entries from V70 to V72, singly or as a collection in source order. Each
' entry gets SetDefault values first, then the same-named property values copied by reflection,
' and finally an edit flag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter

Namespace V70toV72.Address

    Public Class CProgramKey

        '----------------------------------------
        'Convert - ProgramKey Collection
        '----------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV70.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection

            'オブジェクトの生成
            Dim destList As New DataObjectV72.Device.Address.CProgramKeyCollection

            'コレクション内に作成されている全ての要素に対し、コンバートを実行する。
            For Each element As DataObjectV70.Device.Address.CProgramKey In sourceList
                ' Every source element is converted, so the result has the same count and order as
                ' the source.
                destList.Add(Convert(element))
            Next

            Return destList

        End Function

        '----------------------------------------
        'Convert - ProgramKey Collection Element
        '----------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV70.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey

            'オブジェクトの生成
            Dim dest As DataObjectV72.Device.Address.CProgramKey _
                = New DataObjectV72.Device.Address.CProgramKey

            'デフォルト値の設定
            dest.SetDefault(True)

            '同名のプロパティに値を設定
            CTransferByReflection.Transfer(source, CObj(dest))

            'EditFlagの設定
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' EditFlag is assigned after the reflection copy, so the mapped flag is the one that
            ' remains.
            Return dest

        End Function

    End Class
End Namespace
