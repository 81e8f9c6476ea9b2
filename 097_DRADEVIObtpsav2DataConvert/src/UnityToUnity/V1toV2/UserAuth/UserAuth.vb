' Converts V1 user and track (department) records into V2 device data objects for one device. Each
' class has a CreateCollection that walks a V1 collection and passes every item to its own
' ConvertItem. ConvertItem builds a new V2 object, translates the V1 edit flag, copies the
' settings, and loads the usage counters into named counter lists. The user path also takes an
' isColor flag that decides whether per-colour limit switches are carried over. The two classes
' share no state, and neither needs its methods called in any set order.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace UnityToUnity.V1toV2.UserAuth
    ''' <summary>
    ''' Converts user entries; ConvertItem does the per-item work and CreateCollection only loops
    ''' over it.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Returns a new V2 collection with one converted item per V1 user, added in enumeration
        ''' order. An empty V1 collection gives an empty V2 collection. Passing Nothing fails at the
        ''' For Each. isColor is passed unchanged to every ConvertItem call.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal objV1UserCollection As DRADEVIO.PSA.User.Data.UserInfoDataCollection, ByVal isColor As Boolean _
            ) As CUserInfoCollection
            Dim objV2UserCollcetion As New CUserInfoCollection
            For Each objUserInfo As DRADEVIO.PSA.User.Data.Info.UserInfo In objV1UserCollection
                objV2UserCollcetion.Add(ConvertItem(objUserInfo, isColor))
            Next
            Return objV2UserCollcetion
        End Function

        ''' <summary>
        ''' Builds a fresh CUserInfo from one V1 user. It reads UserSetting, its Notification,
        ''' FunctionLimit, TotalPrint, BwPrint and ColorPrint parts, and AuthCounter with all of its
        ''' sub-infos, so each of these must be non-null on the V1 item. isColor only decides
        ''' whether the black-and-white and colour LimitOn values are copied or forced off.
        ''' </summary>
        Public Shared Function ConvertItem( _
        ByVal objV1User As DRADEVIO.PSA.User.Data.Info.UserInfo, ByVal isColor As Boolean _
        ) As CUserInfo
            Dim objV2User As New CUserInfo

            With objV2User

                ' Maps the six V1 dirty states one-to-one onto V2 edit states; for example New
                ' becomes Appended and None becomes Registered. A V1 value outside these six
                ' matches no Case, so EditFlag keeps whatever the new CUserInfo already holds.
                Select Case objV1User.EditFlag
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.New
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Modified
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Deleted
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.None
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Err
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.OnError
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Unknown
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select

                ' No setter is called here: every field is written through the object that
                ' .AuthUserSetting returns.
                Dim objSetting As CAuthUserSetting = .AuthUserSetting
                With objSetting

                    ' AuthNo is written here and again on the counter object below, so the
                    ' settings and counters of one user carry the same number.
                    .AuthNo = objV1User.UserSetting.AuthNo
                    ' The V2 Address comes from the nested Notification mail address, not from a
                    ' top-level V1 field.
                    .Address = objV1User.UserSetting.Notification.UserMailAddress
                    .UserName = objV1User.UserSetting.UserName
                    .Password = objV1User.UserSetting.Password
                    .TrackID = objV1User.UserSetting.TrackID
                    .TrackName = objV1User.UserSetting.TrackName

                    With .FunctionLimit

                        .EnablePrint = objV1User.UserSetting.FunctionLimit.EnablePrint
                        .EnableScan = objV1User.UserSetting.FunctionLimit.EnableScan
                        .EnableCopy = objV1User.UserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = objV1User.UserSetting.FunctionLimit.EnableFaxSend
                        .EnableBox = objV1User.UserSetting.FunctionLimit.EnableBox
                        ' V1 has no source for this flag, so every converted user gets True.
                        .IsEnablePrintSend = True ' default value

                    End With

                    With .TotalPrint

                        .Limit = objV1User.UserSetting.TotalPrint.Limit
                        ' The total-print switch is read from the top-level V1 LimitOn, while the
                        ' total-print Limit comes from the TotalPrint sub-object.
                        .LimitOn = objV1User.UserSetting.LimitOn

                    End With

                    With .BwPrint

                        ' On a colour device the V1 switch is copied as is. Otherwise it becomes
                        ' False.ToString(), the string "False", which turns the limit off. Print
                        ' and Limit below are copied in either case.
                        If isColor Then
                            .LimitOn = objV1User.UserSetting.BwPrint.LimitOn
                        Else
                            .LimitOn = False.ToString()
                        End If

                        .Print = objV1User.UserSetting.BwPrint.Print
                        .Limit = objV1User.UserSetting.BwPrint.Limit

                    End With

                    With .ColorPrint

                        ' Uses the same rule as the black-and-white block: when isColor is False
                        ' the switch is always the string "False", whatever V1 held.
                        If isColor Then
                            .LimitOn = objV1User.UserSetting.ColorPrint.LimitOn
                        Else
                            .LimitOn = False.ToString()
                        End If
                        .Print = objV1User.UserSetting.ColorPrint.Print
                        .Limit = objV1User.UserSetting.ColorPrint.Limit

                    End With

                    ' V1:ColorSendはbool値　
                    ' V2:ColorSendは文字列（ENABLE/DISABLE/REFERENCE）
                    With .ColorSend


                        ' No V1 value is read here: every user gets the string CStr(True) gives,
                        ' "True".
                        .Send = CStr(True)

                    End With
                    ' Only the local variable is cleared. The With block keeps the reference it
                    ' took at its start, and the V2 setting object stays attached to objV2User.
                    objSetting = Nothing

                End With

                ' The counter object is filled in place, just like the setting object above.
                Dim objCounter As CAuthCounter = .AuthCounter
                With objCounter
                    .AuthNo = objV1User.UserSetting.AuthNo
                    ' The user type is taken from the V1 settings, because the V1 counter object
                    ' is not used for it.
                    .UserType = objV1User.UserSetting.AuthUserType
                    ' Twelve totals are written, including Duplex and the Document and Paper
                    ' counts from OtherCounterInfo. No BiColorLarge key is written to this list.
                    With .TotalCounterList
                        .SetCounterValue("Bw", objV1User.AuthCounter.TotalCounterInfo.BwCounter)
                        .SetCounterValue("FullColor", objV1User.AuthCounter.TotalCounterInfo.FullColorCounter)
                        .SetCounterValue("MonoColor", objV1User.AuthCounter.TotalCounterInfo.MonoColorCounter)
                        .SetCounterValue("BiColor", objV1User.AuthCounter.TotalCounterInfo.BiColorCounter)
                        .SetCounterValue("Duplex", objV1User.AuthCounter.TotalCounterInfo.DuplexCounter)
                        .SetCounterValue("Total", objV1User.AuthCounter.TotalCounterInfo.TotalCounter)
                        .SetCounterValue("BwLarge", objV1User.AuthCounter.TotalCounterInfo.LargeSizeCounterInfo.BwCounter)
                        .SetCounterValue("FullColorLarge", objV1User.AuthCounter.TotalCounterInfo.LargeSizeCounterInfo.FullColorCounter)
                        .SetCounterValue("MonoColorLarge", objV1User.AuthCounter.TotalCounterInfo.LargeSizeCounterInfo.MonoColorCounter)
                        .SetCounterValue("TotalLarge", objV1User.AuthCounter.TotalCounterInfo.LargeSizeCounterInfo.TotalCounter)
                        .SetCounterValue("Document", objV1User.AuthCounter.OtherCounterInfo.DocumentCounter)
                        .SetCounterValue("Paper", objV1User.AuthCounter.OtherCounterInfo.PaperCounter)

                    End With
                    ' Ten copy counters are written. Unlike the total list, there is no Duplex
                    ' key, but there is a BiColorLarge key.
                    With .CopyCounterList
                        .SetCounterValue("Bw", objV1User.AuthCounter.CopyCounterInfo.BwCounter)
                        .SetCounterValue("FullColor", objV1User.AuthCounter.CopyCounterInfo.FullColorCounter)
                        .SetCounterValue("MonoColor", objV1User.AuthCounter.CopyCounterInfo.MonoColorCounter)
                        .SetCounterValue("BiColor", objV1User.AuthCounter.CopyCounterInfo.BiColorCounter)
                        .SetCounterValue("Total", objV1User.AuthCounter.CopyCounterInfo.TotalCounter)
                        .SetCounterValue("BwLarge", objV1User.AuthCounter.CopyCounterInfo.LargeSizeCounterInfo.BwCounter)
                        .SetCounterValue("FullColorLarge", objV1User.AuthCounter.CopyCounterInfo.LargeSizeCounterInfo.FullColorCounter)
                        .SetCounterValue("MonoColorLarge", objV1User.AuthCounter.CopyCounterInfo.LargeSizeCounterInfo.MonoColorCounter)
                        .SetCounterValue("BiColorLarge", objV1User.AuthCounter.CopyCounterInfo.LargeSizeCounterInfo.BiColorCounter)
                        .SetCounterValue("TotalLarge", objV1User.AuthCounter.CopyCounterInfo.LargeSizeCounterInfo.TotalCounter)
                    End With
                    ' Eight print counters are written. MonoColor and MonoColorLarge are not among
                    ' them, because the V1 print info is only read for Bw, FullColor, BiColor and
                    ' Total.
                    With .PrintCounterList
                        .SetCounterValue("Bw", objV1User.AuthCounter.PrintCounterInfo.BwCounter)
                        .SetCounterValue("FullColor", objV1User.AuthCounter.PrintCounterInfo.FullColorCounter)
                        .SetCounterValue("BiColor", objV1User.AuthCounter.PrintCounterInfo.BiColorCounter)
                        .SetCounterValue("Total", objV1User.AuthCounter.PrintCounterInfo.TotalCounter)
                        .SetCounterValue("BwLarge", objV1User.AuthCounter.PrintCounterInfo.LargeSizeCounterInfo.BwCounter)
                        .SetCounterValue("FullColorLarge", objV1User.AuthCounter.PrintCounterInfo.LargeSizeCounterInfo.FullColorCounter)
                        .SetCounterValue("BiColorLarge", objV1User.AuthCounter.PrintCounterInfo.LargeSizeCounterInfo.BiColorCounter)
                        .SetCounterValue("TotalLarge", objV1User.AuthCounter.PrintCounterInfo.LargeSizeCounterInfo.TotalCounter)
                    End With

                End With

            End With


            ' The returned object is always new, and nothing in it refers back to the V1 item's
            ' objects.
            Return objV2User
        End Function
    End Class
    ''' <summary>
    ''' Converts track entries in the same way as CUser, but with no colour flag and with the
    ''' TrackID used as the link key.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Returns one converted CTrackInfo per V1 track, kept in order. An empty input gives an
        ''' empty collection, and Nothing fails at the For Each.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal objV1TrackCollection As DRADEVIO.PSA.User.Data.TrackInfoDataCollection _
            ) As CTrackInfoCollection
            Dim objV2TrackCollcetion As New CTrackInfoCollection

            For Each objTrackInfo As DRADEVIO.PSA.User.Data.Info.TrackInfo In objV1TrackCollection
                objV2TrackCollcetion.Add(ConvertItem(objTrackInfo))
            Next
            Return objV2TrackCollcetion
        End Function

        ''' <summary>
        ''' Builds a fresh CTrackInfo from one V1 track. TrackSetting, its print sub-objects, and
        ''' TrackCounter with all of its sub-infos must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem( _
        ByVal objV1Track As DRADEVIO.PSA.User.Data.Info.TrackInfo _
        ) As CTrackInfo
            Dim objV2Track As New CTrackInfo

            With objV2Track

                ' Uses the same six-way mapping as CUser.ConvertItem. For example, Err becomes
                ' OnError and Unknown becomes NotRegistered, and an unmatched value leaves
                ' EditFlag as constructed.
                Select Case objV1Track.EditFlag
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.New
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Modified
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Deleted
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.None
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Err
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.OnError
                    Case DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag.Unknown
                        .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select

                ' Fields are written through the object returned by .TrackSetting, including the
                ' track password as stored in V1.
                Dim objSetting As CTrackSetting = .TrackSetting
                With objSetting
                    .TrackID = objV1Track.TrackSetting.TrackID
                    .TrackName = objV1Track.TrackSetting.TrackName
                    .TrackInfo = objV1Track.TrackSetting.TrackInfo
                    .TrackPassword = objV1Track.TrackSetting.TrackPassword
                    With .TotalPrint
                        .Limit = objV1Track.TrackSetting.TotalPrint.Limit
                        ' As for users, the switch comes from the top-level V1 LimitOn, and the
                        ' amount comes from the TotalPrint sub-object.
                        .LimitOn = objV1Track.TrackSetting.LimitOn
                    End With

                    ' Tracks have no colour flag, so both LimitOn values below are copied
                    ' unchanged even for a monochrome device.
                    With .BwPrint
                        .LimitOn = objV1Track.TrackSetting.BwPrint.LimitOn
                        .Print = objV1Track.TrackSetting.BwPrint.Print
                        .Limit = objV1Track.TrackSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .LimitOn = objV1Track.TrackSetting.ColorPrint.LimitOn
                        .Print = objV1Track.TrackSetting.ColorPrint.Print
                        .Limit = objV1Track.TrackSetting.ColorPrint.Limit

                    End With

                    ' V1:ColorSendはbool値　
                    ' V2:ColorSendは文字列（ENABLE/DISABLE/REFERENCE）
                    With .ColorSend
                        ' Every track gets the string "True", whatever the V1 track held.
                        .Send = CStr(True)
                    End With
                    objSetting = Nothing

                End With

                Dim objCounter As CTrackCounter = .TrackCounter
                With objCounter
                    ' The counters are tied to the settings by TrackID, since a track has no
                    ' AuthNo or user type.
                    .TrackID = objV1Track.TrackSetting.TrackID
                    ' The twelve totals use the same keys as the user total list, so key-based
                    ' readers can treat users and tracks alike.
                    With .TotalCounterList
                        .SetCounterValue("Bw", objV1Track.TrackCounter.TotalCounterInfo.BwCounter)
                        .SetCounterValue("FullColor", objV1Track.TrackCounter.TotalCounterInfo.FullColorCounter)
                        .SetCounterValue("MonoColor", objV1Track.TrackCounter.TotalCounterInfo.MonoColorCounter)
                        .SetCounterValue("BiColor", objV1Track.TrackCounter.TotalCounterInfo.BiColorCounter)
                        .SetCounterValue("Duplex", objV1Track.TrackCounter.TotalCounterInfo.DuplexCounter)
                        .SetCounterValue("Total", objV1Track.TrackCounter.TotalCounterInfo.TotalCounter)
                        .SetCounterValue("BwLarge", objV1Track.TrackCounter.TotalCounterInfo.LargeSizeCounterInfo.BwCounter)
                        .SetCounterValue("FullColorLarge", objV1Track.TrackCounter.TotalCounterInfo.LargeSizeCounterInfo.FullColorCounter)
                        .SetCounterValue("MonoColorLarge", objV1Track.TrackCounter.TotalCounterInfo.LargeSizeCounterInfo.MonoColorCounter)
                        .SetCounterValue("TotalLarge", objV1Track.TrackCounter.TotalCounterInfo.LargeSizeCounterInfo.TotalCounter)
                        .SetCounterValue("Document", objV1Track.TrackCounter.OtherCounterInfo.DocumentCounter)
                        .SetCounterValue("Paper", objV1Track.TrackCounter.OtherCounterInfo.PaperCounter)

                    End With

                    ' These are the same ten copy keys as for users, BiColorLarge included.
                    With .CopyCounterList
                        .SetCounterValue("Bw", objV1Track.TrackCounter.CopyCounterInfo.BwCounter)
                        .SetCounterValue("FullColor", objV1Track.TrackCounter.CopyCounterInfo.FullColorCounter)
                        .SetCounterValue("MonoColor", objV1Track.TrackCounter.CopyCounterInfo.MonoColorCounter)
                        .SetCounterValue("BiColor", objV1Track.TrackCounter.CopyCounterInfo.BiColorCounter)
                        .SetCounterValue("Total", objV1Track.TrackCounter.CopyCounterInfo.TotalCounter)
                        .SetCounterValue("BwLarge", objV1Track.TrackCounter.CopyCounterInfo.LargeSizeCounterInfo.BwCounter)
                        .SetCounterValue("FullColorLarge", objV1Track.TrackCounter.CopyCounterInfo.LargeSizeCounterInfo.FullColorCounter)
                        .SetCounterValue("MonoColorLarge", objV1Track.TrackCounter.CopyCounterInfo.LargeSizeCounterInfo.MonoColorCounter)
                        .SetCounterValue("BiColorLarge", objV1Track.TrackCounter.CopyCounterInfo.LargeSizeCounterInfo.BiColorCounter)
                        .SetCounterValue("TotalLarge", objV1Track.TrackCounter.CopyCounterInfo.LargeSizeCounterInfo.TotalCounter)

                    End With
                    ' These are the same eight print keys as for users, again with no MonoColor
                    ' entries.
                    With .PrintCounterList
                        .SetCounterValue("Bw", objV1Track.TrackCounter.PrintCounterInfo.BwCounter)
                        .SetCounterValue("FullColor", objV1Track.TrackCounter.PrintCounterInfo.FullColorCounter)
                        .SetCounterValue("BiColor", objV1Track.TrackCounter.PrintCounterInfo.BiColorCounter)
                        .SetCounterValue("Total", objV1Track.TrackCounter.PrintCounterInfo.TotalCounter)
                        .SetCounterValue("BwLarge", objV1Track.TrackCounter.PrintCounterInfo.LargeSizeCounterInfo.BwCounter)
                        .SetCounterValue("FullColorLarge", objV1Track.TrackCounter.PrintCounterInfo.LargeSizeCounterInfo.FullColorCounter)
                        .SetCounterValue("BiColorLarge", objV1Track.TrackCounter.PrintCounterInfo.LargeSizeCounterInfo.BiColorCounter)
                        .SetCounterValue("TotalLarge", objV1Track.TrackCounter.PrintCounterInfo.LargeSizeCounterInfo.TotalCounter)
                    End With

                End With

            End With


            ' The caller, usually CreateCollection, adds this new object to the V2 collection.
            Return objV2Track
        End Function

    End Class
End Namespace
