' Converts program key entries from V53 to V31 form, with one V31 entry per source entry in the
' same order. Fields are copied by CTransferByReflection.Transfer rather than by hand, on top of a
' defaulted V31 object. The edit flag is then set explicitly through CCommon.GetEditFlag, which
' takes the V53 enum and returns the V31 one.
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V53toV31.Common

Namespace V53toV31.Address
Public Class CProgramKey

    ''' <summary>
    ''' ProgramKeyCollection“`‚·‚é
    ''' </summary>
    ''' <param name="sourceList">ProgramKeyCollection“`Œ³‚·‚é</param>
    ''' <returns>ProgramKeyCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As V53.Device.Address.CProgramKeyCollection) As V31.Device.Address.CProgramKeyCollection

        Dim destList As New V31.Device.Address.CProgramKeyCollection

        For Each item As V53.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(item))

        Next

        Return destList
    End Function

    ''' <summary>
    ''' ’PˆÊ‚ÌƒRƒ“ƒo[ƒg
    ''' </summary>
    ''' <param name="source">“ü—Íƒf[ƒ^</param>
    ''' <returns>o—Íƒf[ƒ^</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As V53.Device.Address.CProgramKey) As V31.Device.Address.CProgramKey
        'Default’l•t‚«‚ÌV31newƒCƒ“ƒXƒ^ƒ“ƒX‚ð¶¬‚·‚é
        Dim destObj As Object
        Dim dest As New V31.Device.Address.CProgramKey
        dest.SetDefault(True)

        destObj = dest
        ' Transfer runs after SetDefault, so copied values overwrite the defaults, and the edit
        ' flag assigned after it replaces whatever Transfer left in that field. dest is returned,
        ' and it is the instance destObj pointed to before the call.
        CTransferByReflection.Transfer(source, destObj)

        'dest‚É‚Í‚Ü‚¾ŽÀ‘•‚ÌÄ
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
