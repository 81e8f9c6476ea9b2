' Converts V61 CProgramKey entries into V611 ones. It applies the defaults, then copies same-named
' properties by reflection, and finally maps the edit flag through GetEditFlag so the mapped flag
' is what remains.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V61toV611.Common.CCommon

Namespace V61toV611.Address
    Public Class CProgramKey

        ''' <summary>
        ''' Maps every entry one to one in source order, with no filtering.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV61.Device.Address.CProgramKeyCollection) As CProgramKeyCollection
            '' Collection設定
            Convert = New CProgramKeyCollection
            For Each work As DataObjectV61.Device.Address.CProgramKey In sourceList
                Convert.Add(CProgramKey.Convert(work))
            Next
            Return Convert
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV61.Device.Address.CProgramKey) As DataObjectV611.Device.Address.CProgramKey
            Dim obj As Object
            'パラメータ情報設定
            Convert = New DataObjectV611.Device.Address.CProgramKey
            Convert.SetDefault(True)
            ' リフレクションで同名プロパティ取得
            obj = Convert
            CTransferByReflection.Transfer(source, obj)

            '操作情報
            Convert.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End Function

    End Class
End Namespace
