Imports CCommonV30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Common.CCommon
Namespace V66toV30.UserAuth
''' <summary>
''' Converts user records from V66 to V30 directly, including the authentication setting and the
''' per-user type and size counters.
''' </summary>
Public Class CUser

    'nullチェックは呼び出し元で対応する

    '''<summary>
    '''ユーザー情報クラスコレクションを変換し、コレクションを作成する
    '''</summary>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        'コレクションを作成
        CreateCollection = New v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

        'リストに変換
        For Each source As v4.DataObjectV66.Device.UserAuth.CUserInfo In sourceList
            CreateCollection.Add(ConvertItem(source, Nothing, oAppOption))
        Next

    End Function

    '他のコレクションの指定位置に要素を追加する
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                             ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                             ByVal intStartIndex As Integer, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        '変換元と変換先の要素数から、挿入できるかチェック
        Dim intAddCount As Integer
        Dim intDestNextCount As Integer

        ' Example: destList holds 10 items and intStartIndex is 7, which leaves 3 slots, so a
        ' source of 4 fails and a source of 3 passes. If intStartIndex exceeds destList.Count, the
        ' remaining count goes negative and even an empty source fails.
        intAddCount = sourceList.Count
        intDestNextCount = destList.Count - intStartIndex

        '変換元の数が変換先の数を超えている場合、エラー
        If intAddCount > intDestNextCount Then
            Return CCommonV30.GetReturnCode_MoveCollectionParamError()
        End If

        ' Items are inserted, not overwritten. Existing items from intStartIndex on shift right,
        ' and destList grows by sourceList.Count while keeping source order.
        Dim idx As Integer = intStartIndex
        'リストに変換
        For Each source As v4.DataObjectV66.Device.UserAuth.CUserInfo In sourceList
            destList.Insert(idx, ConvertItem(source, Nothing, oAppOption))
            idx += 1
        Next

        Return CCommonV30.GetReturnCode_MoveCollectionSuccess()

    End Function

    'ユーザー情報を変換します。
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV66.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV30.Device.UserAuth.CUserInfo
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.CUserInfo

        ' A passed-in dest is filled in place. AuthUserSetting is always rebuilt, because Nothing
        ' is passed as its destination.
        With dest
            ' The reflection transfer runs first, so every assignment below overrides what it
            ' copied.
            CTransferByReflection.Transfer(source, dest)

            .EditFlag = CCommonV30.GetEditFlag(source.EditFlag)

            ' Job parameters are assigned as they are, without conversion.
            .MakeJobParameter = source.MakeJobParameter
            .BrowseJobParameter = source.BrowseJobParameter

            '認証設定クラス
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            'ユーザー別種別已設定枚数コレクション
            .TypeCounterCol = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Both counter collections are replaced with new ones before filling, so entries from
            ' the transfer or from a passed-in dest are discarded. They are then rebuilt one by
            ' one in source order.
            Dim objSource As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            Dim objDest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            For Each objSource In source.TypeCounterCol
                objDest = ConvertTypeCounter(objSource, Nothing)
                .TypeCounterCol.Add(objDest)
            Next

            'ユーザー別サイズ別已設定枚数コレクション
            .SizeCounterCol = New v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
            Dim objSizeSource As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            Dim objSizeDest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            For Each objSizeSource In source.SizeCounterCol
                objSizeDest = ConvertSizeCounter(objSizeSource, Nothing)
                .SizeCounterCol.Add(objSizeDest)
            Next

        End With

        Return dest

    End Function

    '認証項目を設定します。
    Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        'nothingならインスタンスを生成する
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

        With dest
            'ユーザー属性情報
            .DomainKind = source.DomainKind
            ' UserCode is set through SetValue on dest's existing UserCode object rather than
            ' replaced.
            .UserCode.SetValue(source.UserCode.Value)
            .DisplayName = source.DisplayName
            .AuthenticationPassword = source.AuthenticationPassword
            ' ValidityPeriodInfo and FunctionList are assigned as they are, without conversion.
            .ValidityPeriodInfo = source.ValidityPeriodInfo
            .FunctionList = source.FunctionList
            ' Cleared first so that a reused dest ends with exactly the source's group names, with
            ' no entries left from earlier contents.
            .GroupNameList.Clear()
            For Each Group As String In source.GroupNameList
                .GroupNameList.Add(Group)
            Next
        End With

        Return dest

    End Function

    'ユーザー別種別已使用数クラスを変換します。
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        ' Only TypeKey and Counter are carried over.
        dest.TypeKey = source.TypeKey
        dest.Counter = source.Counter

        Return dest

    End Function

    'ユーザー別サイズ別已設定枚数クラスを変換します。
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' Every counter field is copied one by one. A field added to both versions must also be
        ' added here, or it is left unset in dest.
        With dest
            .FunctionKindAll = source.FunctionKindAll
            .MonoPaperLong = source.MonoPaperLong
            .MonoPaperThick = source.MonoPaperThick
            .MonoPaperA3 = source.MonoPaperA3
            .MonoPaperB4 = source.MonoPaperB4
            .MonoPaperA4 = source.MonoPaperA4

            .ColorPaperLong = source.ColorPaperLong
            .ColorPaperThick = source.ColorPaperThick
            .ColorPaperA3 = source.ColorPaperA3
            .ColorPaperB4 = source.ColorPaperB4
            .ColorPaperA4 = source.ColorPaperA4

            .MonoFullColorPaperLong = source.MonoFullColorPaperLong
            .MonoFullColorPaperThick = source.MonoFullColorPaperThick
            .MonoFullColorPaperA3 = source.MonoFullColorPaperA3
            .MonoFullColorPaperB4 = source.MonoFullColorPaperB4
            .MonoFullColorPaperA4 = source.MonoFullColorPaperA4

            .OverColorPaperLong = source.OverColorPaperLong
            .OverColorPaperThick = source.OverColorPaperThick
            .OverColorPaperA3 = source.OverColorPaperA3
            .OverColorPaperB4 = source.OverColorPaperB4
            .OverColorPaperA4 = source.OverColorPaperA4

            'Resource集計対応 start
            .OneColorPaperLong = source.OneColorPaperLong
            .OneColorPaperThick = source.OneColorPaperThick
            .OneColorPaperA3 = source.OneColorPaperA3
            .OneColorPaperB4 = source.OneColorPaperB4
            .OneColorPaperA4 = source.OneColorPaperA4
            .SpotColorPaperLong = source.SpotColorPaperLong
            .SpotColorPaperThick = source.SpotColorPaperThick
            .SpotColorPaperA3 = source.SpotColorPaperA3
            .SpotColorPaperB4 = source.SpotColorPaperB4
            .SpotColorPaperA4 = source.SpotColorPaperA4
            .PagePrintLong = source.PagePrintLong
            .PagePrintThick = source.PagePrintThick
            .PagePrintA3 = source.PagePrintA3
            .PagePrintB4 = source.PagePrintB4
            .PagePrintA4 = source.PagePrintA4
            'Resource集計対応 End

        End With

        Return dest

    End Function

End Class
End Namespace
