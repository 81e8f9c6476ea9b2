' Converts user authentication data (user lists, single user items, the auth user setting and the
' type and size counter parameters) from V34 to V23. Each method first calls the matching V34toV30
' CUser method and then passes its V30 result to the matching V30toV23 CUser method, returning
' that second result. Nothing is mapped field by field here, so any change in what is copied
' belongs in those two converters. The V30 intermediates are local and are dropped when the method
' returns.
Namespace V34toV23.UserAuth

    ''' <summary>
    ''' ユーザ情報の変換class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "ユーザ情報変換(コレクション)"

        ''' <summary>
        ''' ユーザ情報(コレクション)を生成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>生成した出力コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV34.Device.UserAuth.CUserInfoCollection) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim oOutputList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim oMiddleList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The first stage takes the V34 list and the second builds the V23 list from its
            ' result. Each stage accepts only its own version's collection type, so the stages
            ' cannot be swapped.
            oMiddleList = V34toV30.UserAuth.CUser.CreateCollection(sourceList)
            oOutputList = V30toV23.UserAuth.CUser.CreateCollection(oMiddleList)
            Return oOutputList
        End Function

        ''' <summary>
        ''' ユーザ情報(コレクション)を変換
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換後コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>変換後コレクションに収められたインデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim oMiddleList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The middle list is built with CreateCollection even here, so the final-stage move
            ' only changes destList at and after intStartIndex.
            oMiddleList = V34toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' The return value is passed through untouched from the V30toV23 move.
            Return V30toV23.UserAuth.CUser.MoveCollection(oMiddleList, destList, intStartIndex)
        End Function

#End Region

#Region "ユーザアイテム(単一アイテム)"

        ''' <summary>
        ''' ユーザアイテムを変換
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換後アイテム(Nothingの場合、新しく生成)</param>
        ''' <returns>変換後アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV34.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo) As v2.DataObjectV23.Device.UserAuth.CUserInfo

            Dim oMiddleItem As v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' No caller object is offered to the middle stage. An existing object can be reused
            ' only at the V23 end, through dest.
            oMiddleItem = V34toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            ' dest is taken ByVal, so the caller must use the returned item, because a replacement
            ' made in the final stage does not flow back through the parameter.
            Return V30toV23.UserAuth.CUser.ConvertItem(oMiddleItem, dest)

        End Function

#End Region

#Region "ユーザパラメータ情報"

        ''' <summary>
        ''' ユーザ認証項目の変換
        ''' </summary>
        ''' <param name="source">変換元(順方向変換なら旧)</param>
        ''' <param name="dest">変換後(順方向変換なら新, Nothingの場合、新しく生成)</param>
        ''' <returns>変換後</returns>
        ''' <remarks>機種差による項目の増減を吸収</remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            Dim oMiddleSource As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' Starting from Nothing gives the V34toV30 step no V30 object to fill. What that step
            ' returns, not oMiddleDest, is what goes to the second step.
            Dim oMiddleDest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            oMiddleSource = V34toV30.UserAuth.CUser.ConvertAuthUserSetting(source, oMiddleDest)
            ' dest is ByRef and goes straight into the final stage, so the caller's variable is
            ' the V23 target there.
            Return V30toV23.UserAuth.CUser.ConvertAuthUserSetting(oMiddleSource, dest)

        End Function

        ''' <summary>
        ''' ユーザ種類別印刷ページのカウント設定の変換
        ''' </summary>
        ''' <param name="source">変換元(順方向変換なら旧)</param>
        ''' <param name="dest">変換後(順方向変換なら新, Nothingの場合、新しく生成)</param>
        ''' <returns>変換後</returns>
        ''' <remarks>機種差による項目の増減を吸収</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Dim oMiddleSource As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim oMiddleDest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Type counters follow the same chain, each with its own new Nothing middle target.
            oMiddleSource = V34toV30.UserAuth.CUser.ConvertTypeCounter(source, oMiddleDest)
            Return V30toV23.UserAuth.CUser.ConvertTypeCounter(oMiddleSource, dest)

        End Function

        ''' <summary>
        ''' ユーザサイズ種類別印刷ページのカウント設定の変換
        ''' </summary>
        ''' <param name="source">変換元(順方向変換なら旧)</param>
        ''' <param name="dest">変換後(順方向変換なら新, Nothingの場合、新しく生成)</param>
        ''' <returns>変換後</returns>
        ''' <remarks>機種差による項目の増減を吸収</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Dim oMiddleSource As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim oMiddleDest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Size counters likewise pass through V30, and the V23 result is the return value of
            ' the V30toV23 step.
            oMiddleSource = V34toV30.UserAuth.CUser.ConvertSizeCounter(source, oMiddleDest)
            Return V30toV23.UserAuth.CUser.ConvertSizeCounter(oMiddleSource, dest)

        End Function

#End Region

    End Class

End Namespace
