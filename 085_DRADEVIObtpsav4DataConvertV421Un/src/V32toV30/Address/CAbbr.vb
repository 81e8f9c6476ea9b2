' Converts address abbreviation entries from V32 to V30. CreateCollection, MoveCollection and
' ConvertItem go through V31, converting V32 to V31 and then V31 to V30 with the respective
' converters. The two Convert overloads instead map directly, copying members over a defaulted V30
' object.
Imports KmCommonModule
Imports DRADEVIO.bt.psa.v3
Namespace V32toV30.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
        Dim dest As DataObjectV31.Device.Address.CAbbrCollection
        'To Convert V31 at first

        dest = DataConvertV421.UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)

        Return DataConvertV421.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(dest)
    End Function

    Public Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, _
                ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) As Integer
        Dim cnvTmp As DataObjectV31.Device.Address.CAbbrCollection

        cnvTmp = DataConvertV421.UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DataConvertV421.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(cnvTmp, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem( _
                ByVal source As DataObjectV32.Device.Address.CAbbr, _
                ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        Dim cnvTmp As DataObjectV31.Device.Address.CAbbr

        ' Nothing is passed as the V31 destination, so only the caller's dest reaches the V31toV30
        ' step.
        cnvTmp = DataConvertV421.UnityToUnity.V32toV31.Address.CAbbr.ConvertItem(source, Nothing)
        Return DataConvertV421.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(cnvTmp, dest)

    End Function
    ''' <summary>
    ''' Converts each item in enumeration order into a new collection. An empty source gives an
    ''' empty collection, and a Nothing source throws when For Each starts.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
        Dim dest As New DataObjectV30.Device.Address.CAbbrCollection
        For Each instance As DataObjectV32.Device.Address.CAbbr In sourceList
            dest.Add(Convert(instance))
        Next
        Return dest
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV32.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        Dim dest As New DataObjectV30.Device.Address.CAbbr
        ' Defaults are set before the transfer so that members the transfer leaves untouched keep
        ' their V30 defaults. EditFlag is mapped afterwards so that it replaces whatever the
        ' transfer copied.
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))
        dest.EditFlag = V32toV30.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
