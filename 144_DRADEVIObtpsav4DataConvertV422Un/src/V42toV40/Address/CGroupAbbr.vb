Namespace V42toV40.Address
    ''' <summary>
    ''' Both Convert overloads forward to DataConvertV42's CGroupAbbr. Which one runs depends on
    ''' whether a single group or a collection is passed.
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' v4.0は５.０のxyData,strNameから作成される属性？があるのでDBはConvertCollection後にCreateCollectionする
        ''' ユニファイドWebUI【アドレス帳　v4.0→5.0】
        '''   アドレス帳Initial時Convert処理dbXML→AbbrCollection
        ''' @param	n/a
        ''' @import	className.property.procedure ;
        '''   	Page.InitializePageForDbData.ProerceDbAsXml(); : アドレス帳Initial時Convert処理dbXML→AbbrCollection
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <history>
        ''' </history>
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CGroupAbbr) As DataObjectV40.Device.Address.CGroupAbbr
            ' The full qualification keeps this call from binding to the same-named overload here
            ' and recursing.
            Return DataConvertV42.UnityToUnity.V42toV40.Address.CGroupAbbr.Convert(source)
        End Function

        ''' <summary>
        ''' v4.0は５.０のxyData,strNameから作成される属性？があるのでDBはConvertCollection後にCreateCollectionする
        ''' ユニファイドWebUI【アドレス帳　v4.0→5.0】
        '''   アドレス帳Initial時Convert処理dbXML→AbbrCollection
        ''' @param	n/a
        ''' @import	className.property.procedure ;
        '''   	Page.InitializePageForDbData.ProerceDbAsXml(); : アドレス帳Initial時Convert処理dbXML→AbbrCollection
        ''' </summary>
        ''' <param name="sourceList">DB(v4.0)</param>
        ''' <returns>CAbbrCollection(v5.0 intermediate data)</returns>
        ''' <history>
        ''' </history>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CGroupAbbrCollection) As DataObjectV40.Device.Address.CGroupAbbrCollection
            ' The direction is V42 to V40, as the parameter and return types show.
            Return DataConvertV42.UnityToUnity.V42toV40.Address.CGroupAbbr.Convert(sourceList)
        End Function

    End Class

End Namespace
