' Converts the v5211 user-authentication settings into their v3.0 form. ConvertItem fills either
' the destination the caller passes or a new one, copying the common, authentication, track and
' public-user settings field by field. Along the way it rewrites the track type, and it derives
' the public user's function limits and print and send flags from the source's string-valued
' fields. ConvertList copies a single Active Directory domain entry into a new v3.0 object.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth

Namespace v5211toV30.UserAuth
    ''' <summary>
    ''' The "CAuthSetting" class as data conversion.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' The verifys is used to convert definition list.
        ''' </summary>
        ''' <param name="source">It is specified the "CAuthSetting" objet as conversion source.</param>
        ''' <returns>The "CAuthSetting" objet as conversion result.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim index As Integer = 0
            ' Because dest is ByRef, a newly created object here also reaches the caller's
            ' variable. A dest that already exists keeps any fields this method does not write,
            ' and the rest are overwritten.
            If (dest Is Nothing) Then
                dest = New v3.DataObjectV30.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    .IsPublicUser = source.AuthMode.IsPublicUser
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' Only "UserSelect" is rewritten, and any other track type passes through
                    ' unchanged. DataDataToV30 supplies IsNeedTrack from the app option
                    ' BulkFunctionConvertUserSelect, so true gives "OnWithUserAuthentication" and
                    ' false gives "None".
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType

                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        ' The boolean copies for print, scan, copy and fax send are overwritten
                        ' below from the string fields. Of these five, only IsEnablePrintSend
                        ' keeps its copied value.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend

                        ' Inside this With block, leading-dot members refer to the source's
                        ' function limit, so the destination has to be written through its full
                        ' dest path.
                        With source.PublicUserSetting.FunctionLimit
                            ' Any value other than "Off" enables the function, including "All",
                            ' "BlackOnly" and an empty string. The same rule holds for copy, scan
                            ' and fax send below.
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            ' Print and copy together set the colour and black-and-white print
                            ' flags, and "All" on either one outranks "BlackOnly". For example,
                            ' print "BlackOnly" with copy "All" gives colour true and BW true.
                            ' Print "BlackOnly" with copy "Off" gives colour false and BW true.
                            ' When neither is "All" or "BlackOnly", both flags are false.
                            If .EnablePrint2 = "All" OrElse .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' This replaces the ColorSend.IsSend value copied from the source
                            ' earlier. It is false only when both scan and fax send are "Off", so
                            ' scan "Off" with fax "All" still gives true.
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                End With
            End With
            ' The returned object is the same instance now held in dest, so callers can use either
            ' one.
            Return dest
        End Function

        ''' <summary>
        ''' The verifys is used to convert definition list.
        ''' </summary>
        ''' <param name="source">It is specified list of "CActiveDirectoryDomainInfo" objet as conversion source.</param>
        ''' <returns>The list of "CActiveDirectoryDomainInfo" objet as conversion result.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Each call builds a new object from the source's index, entry and domain name, and
            ' the source object is never changed.
            Dim dest As New v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class
End Namespace
