' Converts device identity and user-authentication data from the EmPPh10 model into the V20, V23
' and V30 models, and converts V20 or V23 data back into EmPPh10. The EmPPh10toV30 namespace does
' the field-level work. The V20 and V23 converters never map fields themselves: they first build a
' V30 object with EmPPh10toV30 and then hand it to the V30toV20 or V30toV23 converter, so any
' change to the EmPPh10-to-V30 mapping reaches all three targets. The reverse path works the same
' way through V30: V20toV30 feeds V30toEmPPh10. Device identity objects are the exception: they
' are copied directly, field by field, without the V30 step. Edit flags are translated by member
' name through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30toV20 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20
Imports V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports V20toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30

Namespace EmPToUnity.EmPPh10toV20

    ''' <summary>
    ''' 装置情報変換クラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' 装置 v3⇒v2変換
        ''' </summary>
        ''' <param name="_Device">装置情報クラス</param>
        ''' <returns>装置情報クラス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV20(ByVal _Device As DataObjectEmPPh10.CDevice) As DataObject.CDevice


            ' Only the six identity fields below are copied onto a fresh object. Any other V20
            ' device field keeps whatever the CDevice constructor gives it, and no V30 step is
            ' involved.
            Dim wkDevice As DataObject.CDevice = New DataObject.CDevice

            ' FW(※必須)
            wkDevice.FWVersion = _Device.FWVersion
            ' ホスト(※必須)
            wkDevice.HostAddress = _Device.HostAddress
            ' Mac(※必須)
            wkDevice.MacAddress = _Device.MacAddress
            ' 機種名(※必須)
            wkDevice.ModelName = _Device.ModelName
            ' SysName
            wkDevice.SysName = _Device.SysName
            ' SysObjectID
            wkDevice.SysObjectId = _Device.SysObjectId

            Return wkDevice


        End Function

        ''' <summary>
        ''' Devices⇒Devices変換
        ''' </summary>
        ''' <param name="src">Device 装置(EmPPh10)</param>
        ''' <returns>Device 装置 V20</returns>
        ''' <remarks>V20 装置情報 全体を変換</remarks>
        Public Overloads Shared Function DataDataToV20(ByVal src As DataObjectEmPPh10.Device.CDeviceData) As DataObject.Device.CDeviceData


            '一旦V30に変換してからV20に変換
            Dim wkDst As DataObjectV30.Device.CDeviceData = EmPToUnity.EmPPh10toV30.CConvertDevice.DataDataToV30(src)
            ' The V20 result is derived from the V30 intermediate. Only what DataDataToV30 fills
            ' in can reach it, which is the authentication section; other parts of src are not
            ' carried across.
            Return V30toV20.CConvertDevice.DataDataToV20(wkDst)

        End Function


    End Class

    Namespace UserAuth
        ''' <summary>
        ''' 読み込み認証・読み込み追加認証 変換
        ''' </summary>
        Public Class CTrack
            ''' <summary>
            ''' コレクション作成
            ''' </summary>
            ''' <param name="srcList">変換元</param>
            ''' <param name="strMyAuthType">「ID」or「Pass」</param>
            ''' <returns>変換後</returns>
            ''' <remarks></remarks>
            Public Shared Function CreateCollection(ByVal srcList As DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection, _
                                                           ByVal strMyAuthType As String) As DataObject.Device.UserAuth.CTrackInfoCollection

                ' strMyAuthType is consumed here, in the EmPPh10-to-V30 step. It decides whether
                ' each entry's Name lands in TrackInfo or TrackName, and the V30-to-V20 step then
                ' only sees the result of that choice.
                Dim wkCollection As DataObjectV30.Device.UserAuth.CTrackInfoCollection = EmPToUnity.EmPPh10toV30.UserAuth.CTrack.CreateCollection(srcList, strMyAuthType)
                ' The down-conversion receives only the V30 collection, so entries appear in the
                ' order the intermediate collection was built from srcList.
                Return V30toV20.UserAuth.CTrack.CreateCollection(wkCollection)

            End Function


        End Class

        ''' <summary>
        ''' 全てのユーザ認証情報 変換
        ''' </summary>
        Public Class CUser
            ''' <summary>
            ''' コレクション作成
            ''' </summary>
            ''' <param name="srcList">変換元</param>
            ''' <returns>変換後</returns>
            ''' <remarks>コレクション項目   全てのユーザ認証情報</remarks>
            Public Shared Function CreateCollection(ByVal srcList As DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection) As DataObject.Device.UserAuth.CUserInfoCollection

                ' Each user entry is converted to V30 first and then to V20. Editing the V30
                ' mapping in EmPPh10toV30.UserAuth.CUser therefore changes this output too.
                Dim wkCollection As DataObjectV30.Device.UserAuth.CUserInfoCollection = EmPToUnity.EmPPh10toV30.UserAuth.CUser.CreateCollection(srcList)
                Return V30toV20.UserAuth.CUser.CreateCollection(wkCollection)

            End Function

            ''' <summary>
            ''' ユーザー認証 項目変換
            ''' </summary>
            ''' <param name="src">変換元</param>
            ''' <param name="dst">変換後</param>
            ''' <returns>変換後</returns>
            ''' <remarks>dst nullの時、新規に変換後クラスを作成します</remarks>
            Public Shared Function ConvertItem(ByVal src As DataObjectEmPPh10.Device.UserAuth.CUserInfo, _
                                                     ByVal dst As DataObject.Device.UserAuth.CUserInfo) As DataObject.Device.UserAuth.CUserInfo
                ' Nothing is passed so a fresh V30 object is always built for the intermediate
                ' step. The caller's dst is used only in the second step below.
                Dim wkUserInfo As DataObjectV30.Device.UserAuth.CUserInfo = EmPToUnity.EmPPh10toV30.UserAuth.CUser.ConvertItem(src, Nothing)
                ' dst is handed to the V30-to-V20 converter, which decides whether to fill the
                ' caller's object or create a new one. The returned reference is the one the
                ' caller should keep.
                Return V30toV20.UserAuth.CUser.ConvertItem(wkUserInfo, dst)

            End Function

        End Class
    End Namespace
End Namespace

Namespace EmPToUnity.EmPPh10toV23
    ''' <summary>
    ''' 装置情報変換クラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' 装置 v3⇒v23変換
        ''' </summary>
        ''' <param name="_Device">装置情報クラス</param>
        ''' <returns>装置情報クラス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV23(ByVal _Device As DataObjectEmPPh10.CDevice) As DataObjectV23.CDevice


            ' This is the same six-field identity copy as the V20 version, targeting the V23
            ' device type. Fields not listed keep their constructor values.
            Dim wkDevice As DataObjectV23.CDevice = New DataObjectV23.CDevice

            ' FW(※必須)
            wkDevice.FWVersion = _Device.FWVersion
            ' ホスト(※必須)
            wkDevice.HostAddress = _Device.HostAddress
            ' Mac(※必須)
            wkDevice.MacAddress = _Device.MacAddress
            ' 機種名(※必須)
            wkDevice.ModelName = _Device.ModelName
            ' SysName
            wkDevice.SysName = _Device.SysName
            ' SysObjectID
            wkDevice.SysObjectId = _Device.SysObjectId

            Return wkDevice


        End Function

        ''' <summary>
        ''' Devices⇒Devices変換
        ''' </summary>
        ''' <param name="src">Device 装置(EmPPh10)</param>
        ''' <returns>Device 装置 V23</returns>
        ''' <remarks>V23 装置情報 全体を変換</remarks>
        Public Overloads Shared Function DataDataToV23(ByVal src As DataObjectEmPPh10.Device.CDeviceData) As DataObjectV23.Device.CDeviceData


            '一旦V30に変換してからV23に変換
            Dim wkDst As DataObjectV30.Device.CDeviceData = EmPToUnity.EmPPh10toV30.CConvertDevice.DataDataToV30(src)
            ' As with V20, the V23 result depends entirely on the V30 intermediate, so only the
            ' authentication section built by DataDataToV30 is carried over.
            Return V30toV23.CConvertDevice.DataDataToV23(wkDst)

        End Function


    End Class

    Namespace UserAuth
        ''' <summary>
        ''' 読み込み認証・読み込み追加認証 変換
        ''' </summary>
        Public Class CTrack
            ''' <summary>
            ''' コレクション作成
            ''' </summary>
            ''' <param name="srcList">変換元</param>
            ''' <param name="strMyAuthType">「ID」or「Pass」</param>
            ''' <returns>変換後</returns>
            ''' <remarks></remarks>
            Public Shared Function CreateCollection(ByVal srcList As DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection, _
                                                           ByVal strMyAuthType As String) As DataObjectV23.Device.UserAuth.CTrackInfoCollection

                ' The auth type string is applied during the V30 step. The V23 converter receives
                ' entries whose Name is already placed in TrackInfo or TrackName.
                Dim wkCollection As DataObjectV30.Device.UserAuth.CTrackInfoCollection = EmPToUnity.EmPPh10toV30.UserAuth.CTrack.CreateCollection(srcList, strMyAuthType)
                Return V30toV23.UserAuth.CTrack.CreateCollection(wkCollection)

            End Function


        End Class

        ''' <summary>
        ''' 全てのユーザ認証情報 変換
        ''' </summary>
        Public Class CUser
            ''' <summary>
            ''' コレクション作成
            ''' </summary>
            ''' <param name="srcList">変換元</param>
            ''' <returns>変換後</returns>
            ''' <remarks>コレクション項目   全てのユーザ認証情報</remarks>
            Public Shared Function CreateCollection(ByVal srcList As DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection) As DataObjectV23.Device.UserAuth.CUserInfoCollection

                ' This is a two-stage conversion through V30, mirroring the V20 user collection
                ' path.
                Dim wkCollection As DataObjectV30.Device.UserAuth.CUserInfoCollection = EmPToUnity.EmPPh10toV30.UserAuth.CUser.CreateCollection(srcList)
                Return V30toV23.UserAuth.CUser.CreateCollection(wkCollection)

            End Function

            ''' <summary>
            ''' ユーザー認証 項目変換
            ''' </summary>
            ''' <param name="src">変換元</param>
            ''' <param name="dst">変換後</param>
            ''' <returns>変換後</returns>
            ''' <remarks>dst nullの時、新規に変換後クラスを作成します</remarks>
            Public Shared Function ConvertItem(ByVal src As DataObjectEmPPh10.Device.UserAuth.CUserInfo, _
                                                     ByVal dst As DataObjectV23.Device.UserAuth.CUserInfo) As DataObjectV23.Device.UserAuth.CUserInfo
                ' A new V30 user object is always built here. The caller's dst only matters to the
                ' V30-to-V23 step.
                Dim wkUserInfo As DataObjectV30.Device.UserAuth.CUserInfo = EmPToUnity.EmPPh10toV30.UserAuth.CUser.ConvertItem(src, Nothing)
                ' The result of the V23 converter is returned as is. Callers should use the return
                ' value rather than assume dst was filled.
                Return V30toV23.UserAuth.CUser.ConvertItem(wkUserInfo, dst)

            End Function

        End Class
    End Namespace
End Namespace

Namespace EmPToUnity.EmPPh10toV30
    ''' <summary>
    ''' 装置情報変換クラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' 装置情報 EmPPh10⇒V30変換
        ''' </summary>
        ''' <param name="_Device">装置情報クラス(EmPPh10)</param>
        ''' <returns>装置情報クラス(V30)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV30(ByVal _Device As DataObjectEmPPh10.CDevice) As DataObjectV30.CDevice

            ' These are direct copies of the six identity fields into a new V30 device. Every
            ' other V30 device field is left at its constructor value.
            Dim wkDevice As DataObjectV30.CDevice = New DataObjectV30.CDevice

            ' FW(※必須)
            wkDevice.FWVersion = _Device.FWVersion
            ' ホスト(※必須)
            wkDevice.HostAddress = _Device.HostAddress
            ' Mac(※必須)
            wkDevice.MacAddress = _Device.MacAddress
            ' 機種名(※必須)
            wkDevice.ModelName = _Device.ModelName
            ' SysName
            wkDevice.SysName = _Device.SysName
            ' SysObjectID
            wkDevice.SysObjectId = _Device.SysObjectId

            Return wkDevice

        End Function

        ''' <summary>
        ''' Devices⇒Devices変換
        ''' </summary>
        ''' <param name="source">Device 装置(EmPPh10)</param>
        ''' <returns>Device 装置(V30)</returns>
        ''' <remarks>V30 装置情報 全体を変換</remarks>
        Public Overloads Shared Function DataDataToV30(ByVal source As DataObjectEmPPh10.Device.CDeviceData) As DataObjectV30.Device.CDeviceData

            ' The result starts empty and only its Authentication part is filled. A source with no
            ' Authentication therefore yields a CDeviceData whose authentication section is unset.
            Dim dst As DataObjectV30.Device.CDeviceData = New DataObjectV30.Device.CDeviceData
            ' A null Authentication is skipped entirely. No empty CAuthentication is created in
            ' that case.
            If (Not source.Authentication Is Nothing) Then
                dst.Authentication = New DataObjectV30.Device.CAuthentication
                ' The user and track collections are checked separately. A missing list leaves the
                ' matching V30 collection at whatever CAuthentication's constructor provides,
                ' rather than an empty converted list.
                If Not source.Authentication.UserCollection Is Nothing Then
                    dst.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    ' The track conversion reads AuthSetting.TrackMode.AuthType. Whenever a
                    ' TrackCollection is present, source.Authentication.AuthSetting and its
                    ' TrackMode must be non-null, or this line throws.
                    dst.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, _
                                                                    source.Authentication.AuthSetting.TrackMode.AuthType)
                End If
            End If

            Return dst

        End Function

    End Class
End Namespace

Namespace EmPToUnity.EmPPh10toV30.Common
    ''' <summary>
    ''' Holds helpers shared by the EmPPh10-to-V30 converters. At present that is the edit-flag
    ''' translation used by both the user and track item conversions.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' EditFlagを変換する(V3.0は全てに適用されている)
        ''' </summary>
        ''' <param name="src">EmPPh10で使う編集フラグ</param>
        ''' <returns>v3.0で使う編集フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal src As DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag) As DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            ' Members are matched by name across the two enum types, so the V30 value is chosen by
            ' meaning rather than by reusing the underlying number. For example, EmPPh10 Deleted
            ' maps to V30 Deleted whatever integers the two enums assign.
            Select Case src
                Case CType(DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag)
                    Return CType(DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV30.Device.Common.CEnumDefine.EEditFlag)
                Case CType(DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag)
                    Return CType(DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV30.Device.Common.CEnumDefine.EEditFlag)
                Case CType(DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag)
                    Return CType(DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV30.Device.Common.CEnumDefine.EEditFlag)
                Case CType(DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag)
                    Return CType(DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV30.Device.Common.CEnumDefine.EEditFlag)
                Case CType(DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag)
                    Return CType(DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV30.Device.Common.CEnumDefine.EEditFlag)
                Case CType(DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag)
                    Return CType(DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV30.Device.Common.CEnumDefine.EEditFlag)
                Case CType(DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate, DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag)
                    Return CType(DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate, DataObjectV30.Device.Common.CEnumDefine.EEditFlag)
            End Select

        End Function

    End Class
End Namespace

Namespace EmPToUnity.EmPPh10toV30.UserAuth
    ''' <summary>
    ''' 読み込み認証・読み込み追加認証 変換
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        ''' <param name="srcList">変換元</param>
        ''' <param name="strMyAuthType">「ID」or「Pass」</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal srcList As DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection, ByVal _
strMyAuthType As String) As DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' The result is built one-to-one and in source order. An empty srcList gives an empty
            ' collection, while a null srcList makes the For Each throw, which is why
            ' DataDataToV30 checks for null first.
            Dim result As DataObjectV30.Device.UserAuth.CTrackInfoCollection = New DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim src As DataObjectEmPPh10.Device.UserAuth.CTrackInfo

            For Each src In srcList
                ' Nothing is passed as dst so every entry becomes a new V30 CTrackInfo. No
                ' existing object is reused across iterations.
                result.Add(ConvertItem(src, Nothing, strMyAuthType))
            Next

            Return result

        End Function


        ''' <summary>
        ''' ユーザー認証 項目変換
        ''' </summary>
        ''' <param name="src">変換元</param>
        ''' <param name="dst">変換後</param>
        ''' <returns>変換後</returns>
        ''' <remarks>dst nullの時、新規に変換後クラスを作成します</remarks>
        Private Overloads Shared Function ConvertItem(ByVal src As DataObjectEmPPh10.Device.UserAuth.CTrackInfo, ByVal _
                                               dst As DataObjectV30.Device.UserAuth.CTrackInfo, ByVal strMyAuthType As String) As DataObjectV30.Device.UserAuth.CTrackInfo

            ' A caller-supplied dst is filled in place and returned. Its fields that are not
            ' assigned below keep their previous values.
            If dst Is Nothing Then
                dst = New DataObjectV30.Device.UserAuth.CTrackInfo
            End If

            With CType(src, DataObjectEmPPh10.Device.UserAuth.CTrackInfo)
                With dst
                    ' TrackSetting and its TotalPrint, BwPrint and ColorPrint sub-objects are
                    ' written in place, not created. They must already exist on dst, as they do
                    ' after its constructor when dst was Nothing.
                    With .TrackSetting
                        .TrackID = src.ID
                        ' The auth type picks the target field for Name. For example, with
                        ' strMyAuthType "Pass" and Name "Sales", TrackInfo becomes "Sales" and
                        ' TrackName is left untouched. With "ID", or any other value including
                        ' Nothing, TrackName becomes "Sales" instead.
                        If strMyAuthType = "Pass" Then
                            .TrackInfo = src.Name
                        Else
                            .TrackName = src.Name
                        End If
                        ' The password is copied regardless of the auth type.
                        .TrackPassword = src.Password

                        With .TotalPrint
                            ' The limit flag and limit value are copied as a pair, so a limit
                            ' value travels even when IsLimitOn is False.
                            .IsLimitOn = src.TotalPrint.IsLimitOn
                            .Limit = src.TotalPrint.Limit
                        End With
                        With .BwPrint
                            .IsLimitOn = src.BwPrint.IsLimitOn
                            .Limit = src.BwPrint.Limit
                            ' The black-and-white permission comes from the source's FunctionLimit
                            ' rather than from its BwPrint block. In V30 it sits alongside that
                            ' colour mode's print limit.
                            .IsPrint = src.FunctionLimit.IsEnableBwPrint
                        End With
                        With .ColorPrint
                            .IsLimitOn = src.ColorPrint.IsLimitOn
                            .Limit = src.ColorPrint.Limit
                            ' The same move happens for colour: IsEnableColorPrint from
                            ' FunctionLimit becomes ColorPrint.IsPrint next to the colour limit.
                            .IsPrint = src.FunctionLimit.IsEnableColorPrint
                        End With
                    End With
                    ' Counter-clear and edit flag sit on the item itself, outside TrackSetting, so
                    ' they are assigned after the nested With blocks close.
                    .IsExecuteCounterClear = src.IsExecuteCounterClear
                    ' The edit flag goes through GetEditFlag so that each EmPPh10 state maps to
                    ' the V30 member of the same name.
                    .EditFlag = Common.CCommon.GetEditFlag(src.EditFlag)
                End With
            End With

            Return dst

        End Function

    End Class

    ''' <summary>
    ''' 全てのユーザ認証情報 変換
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        ''' <param name="srcList">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>コレクション項目   全てのユーザ認証情報</remarks>
        Public Shared Function CreateCollection(ByVal srcList As DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection) As DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' This follows the same one-to-one, order-preserving pattern as the track collection.
            ' An empty input yields an empty collection and a null input throws in the loop.
            Dim result As DataObjectV30.Device.UserAuth.CUserInfoCollection = New DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim src As DataObjectEmPPh10.Device.UserAuth.CUserInfo

            For Each src In srcList
                ' A new V30 CUserInfo is created for every entry because dst is Nothing.
                result.Add(ConvertItem(src, Nothing))
            Next

            Return result

        End Function

        ''' <summary>
        ''' ユーザー認証 項目変換
        ''' </summary>
        ''' <param name="src">変換元</param>
        ''' <param name="dst">変換後</param>
        ''' <returns>変換後</returns>
        ''' <remarks>dst nullの時、新規に変換後クラスを作成します</remarks>
        Public Shared Function ConvertItem(ByVal src As DataObjectEmPPh10.Device.UserAuth.CUserInfo, _
                                           ByVal dst As DataObjectV30.Device.UserAuth.CUserInfo) As DataObjectV30.Device.UserAuth.CUserInfo

            ' When a dst is supplied it is updated in place. Any of its fields not assigned below
            ' keep their earlier values.
            If dst Is Nothing Then
                dst = New DataObjectV30.Device.UserAuth.CUserInfo
            End If

            ' AuthUserSetting and its nested blocks are assumed to exist on dst. They are only
            ' assigned into here, never created.
            With dst
                With .AuthUserSetting
                    ' The source ID becomes the V30 AuthNo, while TrackID and TrackName are copied
                    ' under their own names.
                    .AuthNo = src.ID
                    .UserName = src.Name
                    .Password = src.Password
                    .Address = src.Address
                    .TrackID = src.TrackID
                    .TrackName = src.TrackName
                    ' Colour-send permission leaves FunctionLimit in the source and lands in the
                    ' separate ColorSend block in V30.
                    .ColorSend.IsSend = src.FunctionLimit.IsEnableColorSend

                    ' These six flags map one-to-one by name. The colour-send, colour-print and
                    ' black-and-white print flags are routed elsewhere and do not appear in this
                    ' block.
                    With .FunctionLimit
                        .IsEnableCopy = src.FunctionLimit.IsEnableCopy
                        .IsEnableScan = src.FunctionLimit.IsEnableScan
                        .IsEnableFaxSend = src.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = src.FunctionLimit.IsEnableBox
                        .IsEnablePrint = src.FunctionLimit.IsEnablePrint
                        .IsEnablePrintSend = src.FunctionLimit.IsEnablePrintSend
                    End With
                    With .TotalPrint
                        .IsLimitOn = src.TotalPrint.IsLimitOn
                        .Limit = src.TotalPrint.Limit
                    End With
                    With .BwPrint
                        .IsLimitOn = src.BwPrint.IsLimitOn
                        .Limit = src.BwPrint.Limit
                        ' As with tracks, the black-and-white permission from FunctionLimit is
                        ' stored as BwPrint.IsPrint next to the limit.
                        .IsPrint = src.FunctionLimit.IsEnableBwPrint
                    End With
                    With .ColorPrint
                        .IsLimitOn = src.ColorPrint.IsLimitOn
                        .Limit = src.ColorPrint.Limit
                        ' IsEnableColorPrint likewise becomes ColorPrint.IsPrint.
                        .IsPrint = src.FunctionLimit.IsEnableColorPrint
                    End With
                End With
                .IsExecuteCounterClear = src.IsExecuteCounterClear
                ' The item-level edit flag is translated by name through the shared helper.
                .EditFlag = Common.CCommon.GetEditFlag(src.EditFlag)
            End With

            Return dst

        End Function

    End Class
End Namespace

Namespace UnityToEmP.V20toEmPPh10
    ''' <summary>
    ''' 装置情報変換クラス
    ''' </summary>
    Public Class CConvertDevice
        '----------------変換users30 to enterprise 関連-------------------------------------------------
        ''' <summary>
        ''' 装置 v20⇒v3変換
        ''' </summary>
        ''' <param name="_Device">装置情報クラス</param>
        ''' <returns>装置情報クラス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToEmPPh10(ByVal _Device As DataObjectV23.CDevice) As DataObjectEmPPh10.CDevice


            ' The input type is the V23 device even though the comment above mentions v20. The six
            ' identity fields are copied straight into a new EmPPh10 device, with no V30 step.
            Dim wkDevice As DataObjectEmPPh10.CDevice = New DataObjectEmPPh10.CDevice

            ' FW(※必須)
            wkDevice.FWVersion = _Device.FWVersion
            ' ホスト(※必須)
            wkDevice.HostAddress = _Device.HostAddress
            ' Mac(※必須)
            wkDevice.MacAddress = _Device.MacAddress
            ' 機種名(※必須)
            wkDevice.ModelName = _Device.ModelName
            ' SysName
            wkDevice.SysName = _Device.SysName
            ' SysObjectID
            wkDevice.SysObjectId = _Device.SysObjectId

            Return wkDevice


        End Function


        ''' <summary>
        ''' Devices⇒Devices変換
        ''' </summary>
        ''' <param name="source">Device 装置</param>
        ''' <returns>Device 装置</returns>
        ''' <remarks>EmP 装置情報 全体を変換</remarks>
        Public Overloads Shared Function DataDataToEmPPh10(ByVal source As DataObject.Device.CDeviceData) As DataObjectEmPPh10.Device.CDeviceData

            Dim dst As DataObjectV30.Device.CDeviceData = New DataObjectV30.Device.CDeviceData
            '一旦V30に変換してからEmPPh10に変換
            dst = V20toV30.CConvertDevice.DataDataToV30(source)
            ' The V30 object produced from the V20 source by V20toV30 is what reaches
            ' V30toEmPPh10. The EmPPh10 result therefore contains only what both of those
            ' converters carry across.
            Return V30toEmPPh10.CConvertDevice.DataDataToEmPPh10(dst)

        End Function
        '--------------------------------------------------------------------------------------------------
    End Class

End Namespace
