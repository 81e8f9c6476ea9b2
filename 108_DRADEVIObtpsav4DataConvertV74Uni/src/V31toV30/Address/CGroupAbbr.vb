' Converts group abbreviation data from the V31 model to the V30 model. Both Convert overloads,
' one for a whole collection and one for a single entry, pass their argument to the v3
' DataConvertV31 UnityToUnity converter. They return that converter's result unchanged.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' CGroupAbbrCollection生成処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>CGroupAbbrCollectionの生成とデータの作成を行う</remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV31.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection

            ' The whole collection is converted by the v3 converter.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList)

        End Function


        ''' <summary>
        ''' CGroupAbbr移送処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV31.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr

            ' The single entry is converted by the v3 converter.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source)

        End Function

    End Class
End Namespace
