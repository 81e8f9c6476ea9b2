' Converts program keys from V422 to V612 data objects, either singly or as a whole collection in
' source order with none skipped. Each key starts from SetDefault values and has its properties
' copied by CTransferByReflection.Transfer. Its EditFlag is mapped by GetEditFlag last, so the
' mapped flag overrides whatever the transfer wrote.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V422toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataOV422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DataO612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V422toV612.Address
    ''' <summary>
    ''' 個別キー変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="sourceList">個別キー情報</param>
        ''' <returns>Convert後の Object(v612)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert _
            (ByVal sourceList As DataOV422.Device.Address.CProgramKeyCollection) _
                As DataO612.Device.Address.CProgramKeyCollection

            Dim destList As New DataO612.Device.Address.CProgramKeyCollection
            For Each item As DataOV422.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(item))
            Next

            Return destList

        End Function


        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="source">個別キー情報</param>
        ''' <returns>Convert後の Object(v612)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert _
            (ByVal source As DataOV422.Device.Address.CProgramKey) _
                As DataO612.Device.Address.CProgramKey

            Dim destObject As Object
            Dim dest As New DataO612.Device.Address.CProgramKey

            dest.SetDefault(True)

            ' The typed dest is handed to Transfer through an Object variable that refers to the
            ' same instance, so changes made on that instance are seen through dest.
            destObject = dest
            CTransferByReflection.Transfer(source, destObject)

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class ' CProgramKey
End Namespace
