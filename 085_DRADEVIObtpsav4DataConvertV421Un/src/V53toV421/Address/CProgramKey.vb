' Converts V53 program key entries into V421 ones, singly or as a collection converted entry by
' entry in order. Each new entry is reset with SetDefault(True), filled from the source by
' CTransferByReflection.Transfer, and then given the mapped edit flag.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V53toV421.Address

    ''' <summary>
    ''' [Convert PortableSmartCoreV5.3 -> PortableSmartCoreV4.2.1] 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        Public Overloads Shared Function Convert(ByVal sourceList As V53.Device.Address.CProgramKeyCollection) As V421.Device.Address.CProgramKeyCollection
            Dim destList As New V421.Device.Address.CProgramKeyCollection
            For Each source As V53.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Overloads Shared Function Convert(ByVal source As V53.Device.Address.CProgramKey) As V421.Device.Address.CProgramKey
            Dim dest As New V421.Device.Address.CProgramKey
            dest.SetDefault(True)
            ' Because Transfer runs after SetDefault, members it does not set keep their default
            ' values.
            CTransferByReflection.Transfer(source, CObj(dest))
            ' 変換元には編集フラグは無いので、自動的には変換されない。
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function


    End Class


End Namespace
