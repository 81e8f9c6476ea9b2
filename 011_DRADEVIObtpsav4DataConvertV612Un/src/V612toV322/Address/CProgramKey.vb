' Converts programmable key entries from V612 to V322. The collection Convert maps each item in
' order through the single-item Convert. That Convert fills defaults with SetDefault(True), runs
' CTransferByReflection.Transfer on the new instance, then sets EditFlag through
' CCommon.GetEditFlag so that the mapped flag is final.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address

Imports asAlias = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address

Namespace V612toV322.Address
''' <summary>
''' プログラムキー
''' </summary>
''' <remarks></remarks>
Public Class CProgramKey
    ''' <summary>
    ''' プログラムキーを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As asAlias.CProgramKeyCollection
        Dim result As asAlias.CProgramKeyCollection
        result = New asAlias.CProgramKeyCollection

        For Each source As DataObjectV612.Device.Address.CProgramKey In sourceList
            result.Add(Convert(source))
        Next

        Return result
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As asAlias.CProgramKey
        ' dest and destObject refer to one instance, and dest is returned, so only changes made to
        ' that instance reach the caller.
        Dim destObject As Object
        Dim dest As asAlias.CProgramKey = New asAlias.CProgramKey
        dest.SetDefault(True)
        destObject = dest
        CTransferByReflection.Transfer(source, destObject)

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
