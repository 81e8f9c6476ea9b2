'**************************************************
'*プログラムキーオブジェクト(Address)
'**************************************************
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV421.Common

Namespace V55toV421.Address
Public Class CProgramKey

    ''' <summary>
    ''' Returns one converted key per source key, in the same order, with no filtering.
    ''' </summary>
    Public Shared Shadows Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV421.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV421.Device.Address.CProgramKeyCollection

        For Each item As DataObjectV55.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(item))
        Next
        Convert = destList
    End Function

    Public Shared Shadows Function Convert( _
            ByVal source As DataObjectV55.Device.Address.CProgramKey) _
            As DataObjectV421.Device.Address.CProgramKey

        Dim dest As New DataObjectV421.Device.Address.CProgramKey
        dest.SetDefault(True)
        ' Transfer runs on the already-defaulted object. EditFlag is then overwritten with the
        ' V421 value that CCommon.GetEditFlag maps from the source flag.
        CTransferByReflection.Transfer(source, CObj(dest))
        '編集区分
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Convert = dest
    End Function
End Class
End Namespace
