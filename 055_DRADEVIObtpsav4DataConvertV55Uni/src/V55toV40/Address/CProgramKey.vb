Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace V55toV40.Address

''' <summary>
''' Converts V55 CProgramKey entries by copying properties through reflection instead of field by
''' field.
''' </summary>
Public Class CProgramKey
#Region "Methods"

#Region "Convert Method"

#Region "Normal Method"

    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     【V1.5 ==> V1.0】変換関数. The function which convert data from V1.5 to V1.0. </summary>
    ''' <param name="sourceList">
    '''     [IN] 変換元（V1.5）オブジェクト
    ''' </param>
    ''' <remark> 
    '''     Because destination be created when function is called, destination object isn't necessary to
    '''     create necessarily before call function. </remark>
    ''' -------------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV40.Device.Address.CProgramKeyCollection

        Dim destList As New DataObjectV40.Device.Address.CProgramKeyCollection()
        Dim source As DataObjectV55.Device.Address.CProgramKey
        For Each source In sourceList
            ' Each source entry yields one output entry, in the same order. An empty list gives an
            ' empty collection.
            destList.Add(Convert(source))
        Next
        Return destList

    End Function
    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     【V1.5 ==> V1.0】変換関数. The function which convert data from V1.5 to V1.0. </summary>
    ''' <param name="source">
    '''     [IN] 変換元（V1.5）オブジェクト
    ''' </param>
    ''' <remark> 
    '''     Because destination be created when function is called, destination object isn't necessary to
    '''     create necessarily before call function. </remark>
    ''' -------------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV40.Device.Address.CProgramKey

        Dim obj As Object
        Dim dest As New DataObjectV40.Device.Address.CProgramKey()
        ' Defaults come first so that properties Transfer does not fill keep their V40 defaults.
        dest.SetDefault(True)
        ' obj refers to the same instance as dest, so properties Transfer sets through it show on
        ' dest. EditFlag is then set explicitly afterwards.
        obj = dest
        CTransferByReflection.Transfer(source, obj)

        '**** Common ****'
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

#End Region

#End Region


End Class
End Namespace
