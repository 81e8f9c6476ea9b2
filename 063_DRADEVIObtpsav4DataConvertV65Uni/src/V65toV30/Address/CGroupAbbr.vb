' Converts V65 group address entries, singly or as a collection, to V30 by converting them first
' to V31 and then from V31 to V30 with the existing converters.
Imports System.Text
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Plugin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV30.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3

Namespace V65toV30.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' GroupAddress コンバート コレクション
        ''' </summary>
        ''' <param name="sourceList">入力(3.2)</param>
        ''' <returns>出力(3.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV65.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV31.Device.Address.CGroupAbbrCollection()

            ' The V31 collection handed to the V31toV30 stage is the one returned by the V65toV31
            ' Convert.
            destList = V65toV31.Address.CGroupAbbr.Convert(sourceList)
            Return V31toV30.Address.CGroupAbbr.Convert(destList)

        End Function
        ''' <summary>
        ''' GroupAddress コンバート
        ''' </summary>
        ''' <param name="source">入力(3.2)</param>
        ''' <returns>出力(3.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV65.Device.Address.CGroupAbbr _
                                        ) As DataObjectV30.Device.Address.CGroupAbbr
            Dim destV31 As DataObjectV31.Device.Address.CGroupAbbr
            'GroupAbbr
            destV31 = V65toV31.Address.CGroupAbbr.Convert(source)
            Return V31toV30.Address.CGroupAbbr.Convert(destV31)
        End Function
    End Class
End Namespace
