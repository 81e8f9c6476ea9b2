' Compares a device's general information, as read into a CDeviceGeneralInfo, field by field
' against a CSystem definition object, using chkDefineItem for every comparison. Two entry points
' walk the same groups in the same order: general contact, user contact, then date and time with
' its time-zone offset. Valids keeps going after a mismatch and reports through
' Validater.ErrorLists, which it clears first. Valid also checks SerialNumber, stops at the first
' mismatch and records that one item in Validater.ErrorItem_SYSTEM. Both report through Validater
' state and not only through their return values, so a caller reads the matching Validater member
' after the call.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects

Namespace Define.Valid.DeviceInfoDetail
    ''' <summary>
    ''' Holds no state of its own. Both methods are Shared and rely on the unqualified helpers
    ''' chkDefineItem and setErrorItem, with the Fixed.SYSTEM constants naming each field in a
    ''' report.
    ''' </summary>
    Public Class SystemInfo
        Inherits Check.CommonCheck

#Region "Valid"
        ''' <summary>
        ''' Runs all 22 comparisons whatever the earlier results, so one call can report every
        ''' mismatching field at once; SerialNumber is not among them. For example, if SiteName and
        ''' Time.Hour both mismatch, setErrorItem is called with GeneralContact_SiteName and then
        ''' with Time_Hour, and the function returns False. No check depends on another, so their
        ''' order only decides the order of the setErrorItem calls.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV40.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, ByVal objDefObject As Objects.DeviceInfoDetail.CSystem) As Boolean
            'エラーリスト初期化
            Validater.ErrorLists.Clear()

            ' Each With narrows the receiver to one group of the device object, while the
            ' definition side is always spelled out in full from objDefObject. When editing, keep
            ' both sides of each pair pointed at the same sub-object.
            With objCheckObject


                '########################################
                'CGeneralContact()
                With .GeneralContact
                    ' A False from chkDefineItem marks the device value as not matching its
                    ' definition entry. The Fixed.SYSTEM constant passed to setErrorItem is what
                    ' identifies the field to whoever reads the errors.
                    If Not chkDefineItem(.SiteName, objDefObject.GeneralContact.SiteName) Then
                        setErrorItem(Fixed.SYSTEM.GeneralContact_SiteName)
                    End If

                    If Not chkDefineItem(.Info, objDefObject.GeneralContact.Info) Then
                        setErrorItem(Fixed.SYSTEM.GeneralContact_Info)
                    End If

                    If Not chkDefineItem(.ProductHelpUrl, objDefObject.GeneralContact.ProductHelpUrl) Then
                        setErrorItem(Fixed.SYSTEM.GeneralContact_ProductHelpUrl)
                    End If

                    If Not chkDefineItem(.CorpUrl, objDefObject.GeneralContact.CorpUrl) Then
                        setErrorItem(Fixed.SYSTEM.GeneralContact_CorpUrl)
                    End If

                    If Not chkDefineItem(.SupplyInfo, objDefObject.GeneralContact.SupplyInfo) Then
                        setErrorItem(Fixed.SYSTEM.GeneralContact_SupplyInfo)
                    End If

                    If Not chkDefineItem(.PhoneNumber, objDefObject.GeneralContact.PhoneNumber) Then
                        setErrorItem(Fixed.SYSTEM.GeneralContact_PhoneNumber)
                    End If

                    If Not chkDefineItem(.EmailAddress, objDefObject.GeneralContact.EmailAddress) Then
                        setErrorItem(Fixed.SYSTEM.GeneralContact_EmailAddress)
                    End If

                    If Not chkDefineItem(.UtilityLink, objDefObject.GeneralContact.UtilityLink) Then
                        setErrorItem(Fixed.SYSTEM.GeneralContact_UtilityLink)
                    End If

                    If Not chkDefineItem(.OnlineHelpUrl, objDefObject.GeneralContact.OnlineHelpUrl) Then
                        setErrorItem(Fixed.SYSTEM.GeneralContact_OnlineHelpUrl)
                    End If

                End With

                '########################################
                'CUserContanct()
                With .UserContanct
                    ' The device side is read from UserContanct while the definition side uses
                    ' UserContact. Both are the user-contact group of their respective types.
                    If Not chkDefineItem(.Contact, objDefObject.UserContact.Contact) Then
                        setErrorItem(Fixed.SYSTEM.UserContact_Contact)
                    End If

                    If Not chkDefineItem(.Name, objDefObject.UserContact.Name) Then
                        setErrorItem(Fixed.SYSTEM.UserContact_Name)
                    End If

                    If Not chkDefineItem(.Location, objDefObject.UserContact.Location) Then
                        setErrorItem(Fixed.SYSTEM.UserContact_Location)
                    End If

                    If Not chkDefineItem(.InternalNumber, objDefObject.UserContact.InternalNumber) Then
                        setErrorItem(Fixed.SYSTEM.UserContact_InternalNumber)
                    End If

                End With

                '########################################
                'CCommonTime()
                With .Time
                    If Not chkDefineItem(.Year, objDefObject.Time.Year) Then
                        setErrorItem(Fixed.SYSTEM.Time_Year)
                    End If

                    If Not chkDefineItem(.Month, objDefObject.Time.Month) Then
                        setErrorItem(Fixed.SYSTEM.Time_Month)
                    End If

                    If Not chkDefineItem(.Day, objDefObject.Time.Day) Then
                        setErrorItem(Fixed.SYSTEM.Time_Day)
                    End If

                    If Not chkDefineItem(.Hour, objDefObject.Time.Hour) Then
                        setErrorItem(Fixed.SYSTEM.Time_Hour)
                    End If

                    If Not chkDefineItem(.Minute, objDefObject.Time.Minute) Then
                        setErrorItem(Fixed.SYSTEM.Time_Minute)
                    End If

                    If Not chkDefineItem(.Second, objDefObject.Time.Second) Then
                        setErrorItem(Fixed.SYSTEM.Time_Second)
                    End If

                    'CCommonTimeAccessValue()
                    With .TimeZone2
                        ' TimeZone2 is nested inside Time, so its three checks run only after the
                        ' six date and time fields, and their codes carry the Time_TimeZone2
                        ' prefix.
                        If Not chkDefineItem(.GmtDirection, objDefObject.Time.TimeZone2.GmtDirection) Then
                            setErrorItem(Fixed.SYSTEM.Time_TimeZone2_GmtDirection)
                        End If

                        If Not chkDefineItem(.Hour, objDefObject.Time.TimeZone2.Hour) Then
                            setErrorItem(Fixed.SYSTEM.Time_TimeZone2_Hour)
                        End If

                        If Not chkDefineItem(.Minute, objDefObject.Time.TimeZone2.Minute) Then
                            setErrorItem(Fixed.SYSTEM.Time_TimeZone2_Minute)
                        End If

                    End With

                End With

            End With

            ' The outcome comes from the error list's count, not from a local flag. The Clear at
            ' the start is what keeps entries from a previous call from turning this run into a
            ' failure.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Fail-fast variant: it returns at the first mismatch, so at most one field is reported
        ''' per call. It checks SerialNumber first, then the same 22 fields in the same order as
        ''' Valids, 23 checks in all. It neither clears Validater.ErrorLists nor assigns
        ''' Validater.ErrorItem_SYSTEM when every check passes, so that value only describes a field
        ''' after a False return.
        ''' </summary>
        Public Shared Function Valid(ByVal objCheckObject As DataObjectV40.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, ByVal objDefObject As Objects.DeviceInfoDetail.CSystem) As Boolean

            With objCheckObject

                ' SerialNumber comes before every other group, so a serial mismatch hides any
                ' later mismatch. If SiteName and Time.Hour both fail, ErrorItem_SYSTEM holds
                ' GeneralContact_SiteName and Hour is never compared.
                If Not chkDefineItem(.SerialNumber, objDefObject.SerialNumber) Then
                    ' The code is set before Return so the caller can read which field failed.
                    ' Moving it after the Return would leave it unset.
                    Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.SerialNumber
                    Return False
                End If

                '########################################
                'CGeneralContact()
                With .GeneralContact
                    If Not chkDefineItem(.SiteName, objDefObject.GeneralContact.SiteName) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.GeneralContact_SiteName
                        Return False
                    End If

                    If Not chkDefineItem(.Info, objDefObject.GeneralContact.Info) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.GeneralContact_Info
                        Return False
                    End If

                    If Not chkDefineItem(.ProductHelpUrl, objDefObject.GeneralContact.ProductHelpUrl) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.GeneralContact_ProductHelpUrl
                        Return False
                    End If

                    If Not chkDefineItem(.CorpUrl, objDefObject.GeneralContact.CorpUrl) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.GeneralContact_CorpUrl
                        Return False
                    End If

                    If Not chkDefineItem(.SupplyInfo, objDefObject.GeneralContact.SupplyInfo) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.GeneralContact_SupplyInfo
                        Return False
                    End If

                    If Not chkDefineItem(.PhoneNumber, objDefObject.GeneralContact.PhoneNumber) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.GeneralContact_PhoneNumber
                        Return False
                    End If

                    If Not chkDefineItem(.EmailAddress, objDefObject.GeneralContact.EmailAddress) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.GeneralContact_EmailAddress
                        Return False
                    End If

                    If Not chkDefineItem(.UtilityLink, objDefObject.GeneralContact.UtilityLink) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.GeneralContact_UtilityLink
                        Return False
                    End If

                    If Not chkDefineItem(.OnlineHelpUrl, objDefObject.GeneralContact.OnlineHelpUrl) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.GeneralContact_OnlineHelpUrl
                        Return False
                    End If

                End With

                '########################################
                'CUserContanct()
                With .UserContanct
                    If Not chkDefineItem(.Contact, objDefObject.UserContact.Contact) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.UserContact_Contact
                        Return False
                    End If

                    If Not chkDefineItem(.Name, objDefObject.UserContact.Name) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.UserContact_Name
                        Return False
                    End If

                    If Not chkDefineItem(.Location, objDefObject.UserContact.Location) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.UserContact_Location
                        Return False
                    End If

                    If Not chkDefineItem(.InternalNumber, objDefObject.UserContact.InternalNumber) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.UserContact_InternalNumber
                        Return False
                    End If

                End With

                '########################################
                'CCommonTime()
                With .Time
                    ' Each date and time part is compared on its own, so a definition can mismatch
                    ' in one component, such as Minute, while the rest match. The first differing
                    ' part, in Year-to-Second order, is the one reported.
                    If Not chkDefineItem(.Year, objDefObject.Time.Year) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.Time_Year
                        Return False
                    End If

                    If Not chkDefineItem(.Month, objDefObject.Time.Month) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.Time_Month
                        Return False
                    End If

                    If Not chkDefineItem(.Day, objDefObject.Time.Day) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.Time_Day
                        Return False
                    End If

                    If Not chkDefineItem(.Hour, objDefObject.Time.Hour) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.Time_Hour
                        Return False
                    End If

                    If Not chkDefineItem(.Minute, objDefObject.Time.Minute) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.Time_Minute
                        Return False
                    End If

                    If Not chkDefineItem(.Second, objDefObject.Time.Second) Then
                        Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.Time_Second
                        Return False
                    End If

                    'CCommonTimeAccessValue()
                    With .TimeZone2
                        ' The offset is checked as direction, hour and minute separately, matching
                        ' the three definition fields under Time.TimeZone2.
                        If Not chkDefineItem(.GmtDirection, objDefObject.Time.TimeZone2.GmtDirection) Then
                            Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.Time_TimeZone2_GmtDirection
                            Return False
                        End If

                        If Not chkDefineItem(.Hour, objDefObject.Time.TimeZone2.Hour) Then
                            Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.Time_TimeZone2_Hour
                            Return False
                        End If

                        If Not chkDefineItem(.Minute, objDefObject.Time.TimeZone2.Minute) Then
                            Validater.ErrorItem_SYSTEM = Fixed.SYSTEM.Time_TimeZone2_Minute
                            Return False
                        End If

                    End With

                End With

            End With

            ' Reached only when all 23 comparisons pass. Nothing is written to Validater on this
            ' path.
            Return True
        End Function
#End Region

    End Class
End Namespace
