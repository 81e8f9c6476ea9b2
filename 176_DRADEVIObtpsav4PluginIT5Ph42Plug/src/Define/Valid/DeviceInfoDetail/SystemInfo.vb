' Checks a device's general information against a definition object, one field at a time, using
' the inherited chkDefineItem comparison. Valids runs every check and reports failures through
' setErrorItem. Its result depends only on whether the shared Validater.ErrorLists holds entries
' afterwards. Valid stops at the first failing field and stores that field's identifier in the
' shared Validater.ErrorItem_SYSTEM. Both methods walk the same groups in the same order: general
' contact, user contact, time, and then the nested time zone. Valid also checks SerialNumber
' before any of those groups.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.DetailInfo

Namespace Define.Valid.DeviceInfoDetail
    ''' <summary>
    ''' Has only Shared members and keeps no state of its own. Every result goes through the shared
    ''' Validater members, so a caller must read them before another validation overwrites them.
    ''' </summary>
    Public Class SystemInfo
        Inherits Check.CommonCheck

        ''' <summary>
        ''' 機能：フル全件のValidation
        ''' 引数：objCheckObject　CheckDatacObject
        ''' 　　  objDefObject　DefineObject
        ''' 戻値：True - OK, False - ERROR
        '''</summary>
        Public Overloads Shared Function Valids(ByVal objCheckObject As CDeviceGeneralInfo, _
                                    ByVal objDefObject As Objects.DeviceInfoDetail.CSystem) As Boolean

            ' The shared list is emptied on entry so that errors left over from an earlier call
            ' cannot make this call return False. The result then reflects only the fields checked
            ' below.
            Validater.ErrorLists.Clear()

            ' Each field of the checked object is paired with the same-named field of the
            ' definition object. A failed check records the field and carries on, so one call can
            ' report several failing fields, for example both PhoneNumber and Time_Day.
            With objCheckObject
                ' This group has nine fields. Each failure passes its own SYSTEM constant to
                ' setErrorItem, so a field added here also needs a matching constant and a
                ' chkDefineItem call.
                With .GeneralContact
                    If chkDefineItem(.SiteName, objDefObject.GeneralContact.SiteName) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.GeneralContact_SiteName)
                    End If

                    If chkDefineItem(.Info, objDefObject.GeneralContact.Info) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.GeneralContact_Info)
                    End If

                    If chkDefineItem(.ProductHelpUrl, objDefObject.GeneralContact.ProductHelpUrl) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.GeneralContact_ProductHelpUrl)
                    End If

                    If chkDefineItem(.CorpUrl, objDefObject.GeneralContact.CorpUrl) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.GeneralContact_CorpUrl)
                    End If

                    If chkDefineItem(.SupplyInfo, objDefObject.GeneralContact.SupplyInfo) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.GeneralContact_SupplyInfo)
                    End If

                    If chkDefineItem(.PhoneNumber, objDefObject.GeneralContact.PhoneNumber) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.GeneralContact_PhoneNumber)
                    End If

                    If chkDefineItem(.EmailAddress, objDefObject.GeneralContact.EmailAddress) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.GeneralContact_EmailAddress)
                    End If

                    If chkDefineItem(.UtilityLink, objDefObject.GeneralContact.UtilityLink) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.GeneralContact_UtilityLink)
                    End If

                    If chkDefineItem(.OnlineHelpUrl, objDefObject.GeneralContact.OnlineHelpUrl) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.GeneralContact_OnlineHelpUrl)
                    End If

                End With

                ' The checked object's member is spelled UserContanct and the definition's member
                ' is UserContact. Both names must be kept exactly as they are for the code to
                ' compile against those types.
                With .UserContanct
                    If chkDefineItem(.Contact, objDefObject.UserContact.Contact) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.UserContact_Contact)
                    End If

                    If chkDefineItem(.Name, objDefObject.UserContact.Name) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.UserContact_Name)
                    End If

                    If chkDefineItem(.Location, objDefObject.UserContact.Location) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.UserContact_Location)
                    End If

                    If chkDefineItem(.InternalNumber, objDefObject.UserContact.InternalNumber) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.UserContact_InternalNumber)
                    End If

                End With

                ' The six date and time parts are checked separately against their own definition
                ' entries, so a bad Month is reported as Time_Month even when the other parts are
                ' valid.
                With .Time

                    If chkDefineItem(.Year, objDefObject.Time.Year) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.Time_Year)
                    End If

                    If chkDefineItem(.Month, objDefObject.Time.Month) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.Time_Month)
                    End If

                    If chkDefineItem(.Day, objDefObject.Time.Day) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.Time_Day)
                    End If

                    If chkDefineItem(.Hour, objDefObject.Time.Hour) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.Time_Hour)
                    End If

                    If chkDefineItem(.Minute, objDefObject.Time.Minute) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.Time_Minute)
                    End If

                    If chkDefineItem(.Second, objDefObject.Time.Second) = False Then
                        setErrorItem(Constant.Fixed.SYSTEM.Time_Second)
                    End If

                    ' Inside this nested With, .Hour and .Minute bind to TimeZone2 and not to
                    ' Time, because the innermost With block resolves leading-dot references.
                    ' Moving these checks outside the block would silently compare the wrong
                    ' fields.
                    With .TimeZone2
                        If chkDefineItem(.GmtDirection, objDefObject.Time.TimeZone2.GmtDirection) = False Then
                            setErrorItem(Constant.Fixed.SYSTEM.Time_TimeZone2_GmtDirection)
                        End If

                        If chkDefineItem(.Hour, objDefObject.Time.TimeZone2.Hour) = False Then
                            setErrorItem(Constant.Fixed.SYSTEM.Time_TimeZone2_Hour)
                        End If

                        If chkDefineItem(.Minute, objDefObject.Time.TimeZone2.Minute) = False Then
                            setErrorItem(Constant.Fixed.SYSTEM.Time_TimeZone2_Minute)
                        End If
                    End With
                End With

            End With

            ' Returns False when any entry is present after all the checks. The list was cleared
            ' on entry, so only failures from this call count. If, say, only Info fails, the list
            ' has one entry and the result is False.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            ' Reached only when every field passed and the list is still empty.
            Return True

        End Function

        ''' <summary>
        ''' 機能：１件ずつValidation
        ''' 引数：objCheckObject　CheckDatacObject
        ''' 　　  objDefObject　DefineObject
        ''' 戻値：True - OK, False - ERROR
        '''</summary>
        Public Overloads Shared Function Valid(ByVal objCheckObject As CDeviceGeneralInfo, _
                                               ByVal objDefObject As Objects.DeviceInfoDetail.CSystem) As Boolean
            ' Checks run in a fixed order and the method returns at the first failure. Only that
            ' one field is reported: if both SiteName and Year fail, ErrorItem_SYSTEM holds
            ' GeneralContact_SiteName and Year is never examined. This method does not touch
            ' ErrorLists. On success it leaves ErrorItem_SYSTEM as it was, so that value means
            ' something only after a False result.
            With objCheckObject
                'デバイスシリアルナンバー
                If chkDefineItem(.SerialNumber, objDefObject.SerialNumber) = False Then
                    ' The identifier is stored before returning so the caller can tell which field
                    ' stopped validation. Each branch below follows the same store-then-return
                    ' pattern.
                    Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.SerialNumber
                    Return False
                End If

                ' The same nine general contact fields as in Valids, in the same order. Keeping
                ' the two orders aligned means both methods name the same first failure.
                With .GeneralContact
                    If chkDefineItem(.SiteName, objDefObject.GeneralContact.SiteName) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.GeneralContact_SiteName
                        Return False
                    End If

                    If chkDefineItem(.Info, objDefObject.GeneralContact.Info) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.GeneralContact_Info
                        Return False
                    End If

                    If chkDefineItem(.ProductHelpUrl, objDefObject.GeneralContact.ProductHelpUrl) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.GeneralContact_ProductHelpUrl
                        Return False
                    End If

                    If chkDefineItem(.CorpUrl, objDefObject.GeneralContact.CorpUrl) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.GeneralContact_CorpUrl
                        Return False
                    End If

                    If chkDefineItem(.SupplyInfo, objDefObject.GeneralContact.SupplyInfo) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.GeneralContact_SupplyInfo
                        Return False
                    End If

                    If chkDefineItem(.PhoneNumber, objDefObject.GeneralContact.PhoneNumber) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.GeneralContact_PhoneNumber
                        Return False
                    End If

                    If chkDefineItem(.EmailAddress, objDefObject.GeneralContact.EmailAddress) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.GeneralContact_EmailAddress
                        Return False
                    End If

                    If chkDefineItem(.UtilityLink, objDefObject.GeneralContact.UtilityLink) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.GeneralContact_UtilityLink
                        Return False
                    End If

                    If chkDefineItem(.OnlineHelpUrl, objDefObject.GeneralContact.OnlineHelpUrl) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.GeneralContact_OnlineHelpUrl
                        Return False
                    End If

                End With

                ' The same UserContanct and UserContact pairing as in Valids, checked in the same
                ' order: Contact, Name, Location, InternalNumber.
                With .UserContanct
                    If chkDefineItem(.Contact, objDefObject.UserContact.Contact) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.UserContact_Contact
                        Return False
                    End If

                    If chkDefineItem(.Name, objDefObject.UserContact.Name) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.UserContact_Name
                        Return False
                    End If

                    If chkDefineItem(.Location, objDefObject.UserContact.Location) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.UserContact_Location
                        Return False
                    End If

                    If chkDefineItem(.InternalNumber, objDefObject.UserContact.InternalNumber) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.UserContact_InternalNumber
                        Return False
                    End If

                End With

                ' Date parts run from Year down to Second. When several parts fail, the largest
                ' unit is the one reported.
                With .Time

                    If chkDefineItem(.Year, objDefObject.Time.Year) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.Time_Year
                        Return False
                    End If

                    If chkDefineItem(.Month, objDefObject.Time.Month) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.Time_Month
                        Return False
                    End If

                    If chkDefineItem(.Day, objDefObject.Time.Day) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.Time_Day
                        Return False
                    End If

                    If chkDefineItem(.Hour, objDefObject.Time.Hour) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.Time_Hour
                        Return False
                    End If

                    If chkDefineItem(.Minute, objDefObject.Time.Minute) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.Time_Minute
                        Return False
                    End If

                    If chkDefineItem(.Second, objDefObject.Time.Second) = False Then
                        Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.Time_Second
                        Return False
                    End If

                    ' As in Valids, .Hour and .Minute here belong to TimeZone2 because of the
                    ' nested With. The GMT direction is checked before the offset hours and
                    ' minutes.
                    With .TimeZone2
                        If chkDefineItem(.GmtDirection, objDefObject.Time.TimeZone2.GmtDirection) = False Then
                            Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.Time_TimeZone2_GmtDirection
                            Return False
                        End If

                        If chkDefineItem(.Hour, objDefObject.Time.TimeZone2.Hour) = False Then
                            Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.Time_TimeZone2_Hour
                            Return False
                        End If

                        If chkDefineItem(.Minute, objDefObject.Time.TimeZone2.Minute) = False Then
                            Validater.ErrorItem_SYSTEM = Constant.Fixed.SYSTEM.Time_TimeZone2_Minute
                            Return False
                        End If
                    End With
                End With

            End With

            ' Reached only after the serial number and every grouped field have passed
            ' chkDefineItem.
            Return True

        End Function

    End Class
End Namespace
