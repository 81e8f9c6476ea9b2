' Converts V72 program key entries to V31 by reflection, either one at a time or as a collection
' that converts every entry in source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device


Namespace V72toV31.Address
    '----------------------------------------------------------------
    ' Brief  :   CProgramKey class
    ' Remark :   
    '----------------------------------------------------------------
    Public Class CProgramKey

#Region "Constructors and Finalizers"
#End Region ' Constructors and Finalizers

#Region "Public Methods and Operators"

        '----------------------------------------------------------------
        ' Brief  :   Convert method
        ' Remark :   
        '----------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As V72.Address.CProgramKeyCollection) As V31.Address.CProgramKeyCollection
            Dim destList As New V31.Address.CProgramKeyCollection()
            For Each source As V72.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As V72.Address.CProgramKey) As V31.Address.CProgramKey
            Dim dest As New V31.Address.CProgramKey()
            ' Defaults are set first, so properties the transfer does not write keep their default
            ' values.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CType(dest, System.Object))

            ' EditFlag is written after the transfer, so this mapped value overrides anything the
            ' transfer set on that property.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
#End Region ' Public Methods and Operators

    End Class
End Namespace
