' Converts program-key entries from the V53 model to V50, either one entry at a time or as a whole
' collection in source order, with every entry converted.
Imports BaseV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports BaseV55 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports ModelConvert = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV50.Common.CCommon

Namespace V53toV50.Address
Public Class CProgramKey
#Region "オブジェクトの生成"

    Public Shared Function Convert(ByVal sourceList As BaseV55.Device.Address.CProgramKeyCollection) As BaseV50.Device.Address.CProgramKeyCollection
        Dim dest As New BaseV50.Device.Address.CProgramKeyCollection
        For Each source As BaseV55.Device.Address.CProgramKey In sourceList
            dest.Add(Convert(source))
        Next
        Return dest
    End Function

    Public Shared Function Convert(ByVal source As BaseV55.Device.Address.CProgramKey) As BaseV50.Device.Address.CProgramKey
        Dim obj As Object
        Dim dest As New BaseV50.Device.Address.CProgramKey
        ' Defaults go on first, the reflection transfer fills matching members next, and the edit
        ' flag is mapped last so the converted flag is what remains.
        dest.SetDefault(True)
        obj = dest
        CTransferByReflection.Transfer(source, obj)

        ' 編集結果フラグ
        dest.EditFlag = ModelConvert.GetEditFlag(source.EditFlag)


        Return dest
    End Function

#End Region

End Class
End Namespace
