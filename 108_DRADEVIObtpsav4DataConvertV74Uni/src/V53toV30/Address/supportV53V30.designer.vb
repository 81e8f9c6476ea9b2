Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V53toV30.Address

#Region "Address"
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Return v4.DataConvertV74.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(v4.DataConvertV74.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return v4.DataConvertV74.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(v4.DataConvertV74.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Return v4.DataConvertV74.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(v4.DataConvertV74.UnityToUnity.V53toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim destList As New v3.DataObjectV30.Device.Address.CAbbrCollection

            For Each oAbbr As v4.DataObjectV53.Device.Address.CAbbr In sourceList
                destList.Add(Convert(oAbbr))
            Next

            Return (destList)
        End Function

        Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim dest As New v3.DataObjectV30.Device.Address.CAbbr
            dest.SetDefault(True) 'OptionパラメータはV22になく、V30で追加 '評価結果(V07Q004)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return (dest)
        End Function
    End Class

    '<summary>
    'グループ短縮 (V22コピー)
    '</summary>
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim destList As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            destList = v4.DataConvertV74.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(sourceList)
            Return v4.DataConvertV74.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destList)
        End Function

        Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
            Return v4.DataConvertV74.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(v4.DataConvertV74.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(source))
        End Function

    End Class

    '<summary>
    'プログラムキー (V22コピー)
    '</summary>
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim destList As New v3.DataObjectV31.Device.Address.CProgramKeyCollection
            destList = v4.DataConvertV74.UnityToUnity.V53toV31.Address.CProgramKey.Convert(sourceList)
            Return v4.DataConvertV74.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destList)
        End Function

        Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
            Return v4.DataConvertV74.UnityToUnity.V31toV30.Address.CProgramKey.Convert(v4.DataConvertV74.UnityToUnity.V53toV31.Address.CProgramKey.Convert(source))
        End Function

    End Class

#End Region '/Address
End Namespace
