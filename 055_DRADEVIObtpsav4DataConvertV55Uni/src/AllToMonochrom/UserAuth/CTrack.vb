Imports DRADEVIO.bt.psa.v2.Plugin

Namespace AllToMonochrom.UserAuth
    ''' <summary>
    ''' Applies the monochrome limit conversion to track entries, changing each entry in place.
    ''' </summary>
    Public Class CTrack

#Region "Update value"

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function updates some item value correctly.
        ''' </summary>
        ''' <param name="sourceList">[inout]The list of items to update.</param>
        ''' <param name="oAppOption">[in]The application option.</param>
        ''' ----------------------------------------------------------------------------
        Public Overloads Shared Sub UpdateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption)
            ' A null collection throws, and an empty one is left as is. Every entry is converted
            ' with the same flag from oAppOption.
            For Each source As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                ' The three limits on an entry are converted independently, so their order does
                ' not matter. Each entry, its TrackSetting and its FunctionLimit must be non-null.
                UpdateTrack(source, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next
        End Sub

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function updates some item of track correctly.
        ''' </summary>
        ''' <param name="target">[inout]The item to update.</param>
        ''' <param name="bBlackToAll">[in]Indicate whether convert black value to all or not.</param>
        ''' ----------------------------------------------------------------------------
        Public Overloads Shared Sub UpdateTrack(ByVal target As DataObjectV55.Device.UserAuth.CTrackInfo, ByVal bBlackToAll As Boolean)
            'Update Public Setting
            'EnableCopy
            target.TrackSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom( _
                target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)

            'EnablePrint
            target.TrackSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom( _
                target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)

            'EnablePrintSend 
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom( _
                target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)

        End Sub

#End Region

    End Class
End Namespace
