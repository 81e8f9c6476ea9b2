' Converts V60 program-key entries to V72 ones. The list overload converts each element in order
' through the single-entry overload, which applies defaults, copies matching properties by
' reflection through CTransferByReflection and then sets EditFlag from the value returned by
' CCommon.GetEditFlag.
Imports DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports DataObjectV60 = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V60toV72.Address
    ''' <summary>
    ''' Convert target data
    '''- button data
    ''' Conversion rules
    '''- Copy by reflection
    ''' </summary>
    Public Class CProgramKey


        ''' <summary>
        ''' Convert classList:CProgramKey to classList:CProgramKey
        ''' </summary>
        Public Overloads Shared Function [Convert](ByVal sourceList As DataObjectV60.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection


            ' Every source entry produces exactly one dest entry; there is no filtering as in
            ' CAbbr.CreateCollection.
            Dim destList As New DataObjectV72.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV60.Device.Address.CProgramKey In sourceList
                destList.Add([Convert](source))
            Next


            Return destList

        End Function


        ''' <summary>
        ''' Convert class:CProgramKey to class:CProgramKey
        ''' </summary>
        Public Overloads Shared Function [Convert](ByVal source As DataObjectV60.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey

            ' Defaults are applied before the transfer, so properties the reflection copy does not
            ' set keep them. EditFlag is set after the transfer, so the mapped value replaces
            ' whatever was copied.
            Dim dest As New DataObjectV72.Device.Address.CProgramKey

            ' setdefault
            dest.SetDefault(True)

            ' transfer properties
            CTransferByReflection.Transfer(source, CObj(dest))

            ' editorFlag
            dest.EditFlag = DataConvertV72.UnityToUnity.V60toV72.Common.CCommon.GetEditFlag(source.EditFlag)


            Return dest

        End Function

    End Class


End Namespace
