' Translates user authentication records from the v3 DataObjectV30 model into the DataObjectV30B
' model, one user at a time or a whole collection. The collection overload walks the source list
' in order and passes each element to the single-user overload. The result therefore has the same
' count and order as the input. Only the AuthUserSetting values assigned in the single-user
' overload are carried over; everything else on the new object keeps whatever its constructor
' gives it.
Imports DRADEVIO.bt.psa.v2.Plugin.DataConvert
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v2.ProductInfo

Namespace DataConvert
    Public Class CUserConvert

        ''' <summary>
        ''' Passing Nothing makes the For Each throw a NullReferenceException; an empty source
        ''' yields an empty, non-null collection.
        ''' </summary>
        Public Shared Function v30ToV30B(ByVal v30UserList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30B.Device.UserAuth.CUserInfoCollection
            Dim retVale As New v3.DataObjectV30B.Device.UserAuth.CUserInfoCollection
            For Each v30User As v3.DataObjectV30.Device.UserAuth.CUserInfo In v30UserList
                ' Overload resolution picks the single-user version below because v30User is typed
                ' as CUserInfo.
                retVale.Add(v30ToV30B(v30User))
            Next

            Return retVale
        End Function

        Public Shared Function v30ToV30B(ByVal v30User As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30B.Device.UserAuth.CUserInfo
            Dim v30BUser As v3.DataObjectV30B.Device.UserAuth.CUserInfo
            ' The assignments below write into AuthUserSetting and its nested BoxNumberLimit,
            ' BwPrint, ColorPrint, TotalPrint, FunctionLimit and ColorSend objects without
            ' creating them. They rely on the new CUserInfo already holding non-null instances,
            ' and the source user must hold them too, or a NullReferenceException is raised.
            v30BUser = New v3.DataObjectV30B.Device.UserAuth.CUserInfo

            v30BUser.AuthUserSetting.Address = v30User.AuthUserSetting.Address
            v30BUser.AuthUserSetting.AuthNo = v30User.AuthUserSetting.AuthNo
            v30BUser.AuthUserSetting.Password = v30User.AuthUserSetting.Password
            v30BUser.AuthUserSetting.ServerName = v30User.AuthUserSetting.ServerName
            v30BUser.AuthUserSetting.UserName = v30User.AuthUserSetting.UserName
            v30BUser.AuthUserSetting.UserType = v30User.AuthUserSetting.UserType
            v30BUser.AuthUserSetting.BiometricAuthData = v30User.AuthUserSetting.BiometricAuthData
            v30BUser.AuthUserSetting.CardAuthData = v30User.AuthUserSetting.CardAuthData
            v30BUser.AuthUserSetting.BoxNumberLimit.LimitOn = v30User.AuthUserSetting.BoxNumberLimit.LimitOn
            v30BUser.AuthUserSetting.BoxNumberLimit.Limit = v30User.AuthUserSetting.BoxNumberLimit.Limit
            v30BUser.AuthUserSetting.BwPrint.Print = v30User.AuthUserSetting.BwPrint.Print
            v30BUser.AuthUserSetting.BwPrint.LimitOn = v30User.AuthUserSetting.BwPrint.LimitOn
            v30BUser.AuthUserSetting.BwPrint.Limit = v30User.AuthUserSetting.BwPrint.Limit
            v30BUser.AuthUserSetting.ColorPrint.Print = v30User.AuthUserSetting.ColorPrint.Print
            v30BUser.AuthUserSetting.ColorPrint.LimitOn = v30User.AuthUserSetting.ColorPrint.LimitOn
            v30BUser.AuthUserSetting.ColorPrint.Limit = v30User.AuthUserSetting.ColorPrint.Limit
            v30BUser.AuthUserSetting.TotalPrint.Limit = v30User.AuthUserSetting.TotalPrint.Limit
            v30BUser.AuthUserSetting.TotalPrint.LimitOn = v30User.AuthUserSetting.TotalPrint.LimitOn
            v30BUser.AuthUserSetting.FunctionLimit.EnableBox = v30User.AuthUserSetting.FunctionLimit.EnableBox
            v30BUser.AuthUserSetting.FunctionLimit.EnableCopy = v30User.AuthUserSetting.FunctionLimit.EnableCopy
            v30BUser.AuthUserSetting.FunctionLimit.EnableFaxSend = v30User.AuthUserSetting.FunctionLimit.EnableFaxSend
            v30BUser.AuthUserSetting.FunctionLimit.EnablePrint = v30User.AuthUserSetting.FunctionLimit.EnablePrint
            v30BUser.AuthUserSetting.FunctionLimit.EnablePrintSend = v30User.AuthUserSetting.FunctionLimit.EnablePrintSend
            v30BUser.AuthUserSetting.FunctionLimit.EnableScan = v30User.AuthUserSetting.FunctionLimit.EnableScan
            ' Of the ColorSend group only the Send value is carried over.
            v30BUser.AuthUserSetting.ColorSend.Send = v30User.AuthUserSetting.ColorSend.Send
            v30BUser.AuthUserSetting.TargetTrackType = v30User.AuthUserSetting.TargetTrackType
            v30BUser.AuthUserSetting.TrackID = v30User.AuthUserSetting.TrackID
            v30BUser.AuthUserSetting.TrackName = v30User.AuthUserSetting.TrackName
            Return v30BUser
        End Function
    End Class
End Namespace
