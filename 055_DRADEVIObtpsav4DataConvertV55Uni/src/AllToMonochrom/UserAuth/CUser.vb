Imports DRADEVIO.bt.psa.v2.Plugin

Namespace AllToMonochrom.UserAuth
    ''' <summary>
    ''' Applies the monochrome limit conversion to user entries, updating each one in place.
    ''' </summary>
    Public Class CUser

#Region "Update value"

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function updates some item value correctly.
        ''' </summary>
        ''' <param name="sourceList">[inout]The list of items to update.</param>
        ''' <param name="oAppOption">[in]The application option.</param>
        ''' ----------------------------------------------------------------------------
        Public Overloads Shared Sub UpdateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                                                     ByVal oAppOption As InterfaceDefine.AppOption.CAppOption)
            ' Iterating a null collection throws, while an empty one returns without change. One
            ' flag value from oAppOption is used for every user.
            For Each source As DataObjectV55.Device.UserAuth.CUserInfo In sourceList
                ' UpdateUser takes only the flag, so it can also be called for a single user
                ' without an option object. Each entry, its AuthUserSetting and its FunctionLimit
                ' must be non-null.
                UpdateUser(source, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next
        End Sub

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function updates some item of user correctly.
        ''' </summary>
        ''' <param name="target">[inout]The item to update.</param>
        ''' <param name="bBlackToAll">[in]Indicate whether convert black value to all or not.</param>
        ''' ----------------------------------------------------------------------------
        Public Overloads Shared Sub UpdateUser(ByVal target As DataObjectV55.Device.UserAuth.CUserInfo, _
                                               ByVal bBlackToAll As Boolean)
            'Update Public Setting
            'EnableCopy
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom( _
                target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)

            'EnablePrint
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom( _
                target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)

            'EnablePrintSend 
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom( _
                target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)

        End Sub

#End Region

    End Class
End Namespace
