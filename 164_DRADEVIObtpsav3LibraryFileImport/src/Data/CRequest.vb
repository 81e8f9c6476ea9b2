' Carries every input of one import run: common UI settings, limit settings, which kind of data to
' import, the abbreviated, track and user conditions, the import data and a version key. Every
' nested settings object is created along with the instance, so the properties return objects
' rather than Nothing unless a caller assigns Nothing. Copy builds a new request by asking each
' nested object for its own Copy instead of sharing this request's references. SetV3DataObject
' instead fills this instance in place from a v2 library request, handing the whole v2 request to
' each section so that section picks out its own part, and translating the import-kind enum member
' by member.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant

Namespace Data

    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : CRequest
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    リクエスト情報クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2005/6/30	Created
    ''' 	2014/12/14	共有サーバ対応
    '''     2015/03/30  認証管理情報のインポートを削除
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class CRequest

        ''' <summary>
        '''  共通設定(*)
        ''' </summary>
        ''' <remarks></remarks>
        Private myCommonSetting As New Info.Parameter.CCommonSetting

        ''' <summary>
        '''  インポート制限設定(*)
        ''' </summary>
        ''' <remarks></remarks>
        Private myImportLimitSetting As New Info.Parameter.CImportLimitSetting

        ''' <summary>
        '''  インポート項目
        ''' </summary>
        ''' <remarks></remarks>
        Private myImportItem As Constant.Fixed.EImportItem

        ''' <summary>
        '''  短縮インポート条件
        ''' </summary>
        ''' <remarks></remarks>
        Private myAbbrRequestItems As New Info.CAbbrRequestItems

        ''' <summary>
        ''' 認証管理情報のインポート条件
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrackRequestItems As New Info.CTrackRequestItems

        ''' <summary>
        '''  ユーザーインポート条件
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserRequestItems As New Info.CUserRequestItems

        ''' <summary>
        ''' インポートデータ
        ''' </summary>
        ''' <remarks></remarks>
        Private myImportData As New Info.Parameter.CImportData


        ''' <summary>
        ''' This is the only member not created at construction. It stays Nothing until it is set
        ''' through the property, Copy or SetV3DataObject.
        ''' </summary>
        Private myVersionKey As String


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  共通設定(*)
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2014/12/14	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>共通設定[プロパティ]</remarks>
        ''' <history>
        ''' 	2014/12/14	Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Property CommonSetting() As Info.Parameter.CCommonSetting
            Get
                ' Returns the instance created with the request unless the setter has replaced it.
                Return Me.myCommonSetting
            End Get
            Set(ByVal value As Info.Parameter.CCommonSetting)
                ' Replacing the object discards the values held in the previous one. Assigning
                ' Nothing makes Copy and SetV3DataObject fail when they call into this section.
                Me.myCommonSetting = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  インポート制限設定
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2014/12/14	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>インポート制限設定[プロパティ]</remarks>
        ''' <history>
        ''' 	2014/12/14	Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Property ImportLimitSetting() As Info.Parameter.CImportLimitSetting
            Get
                ' Returns the constructed instance unless it has been replaced.
                Return Me.myImportLimitSetting
            End Get
            Set(ByVal value As Info.Parameter.CImportLimitSetting)
                ' As with CommonSetting, a Nothing value here makes the later Copy or
                ' SetV3DataObject calls on this section throw.
                Me.myImportLimitSetting = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  インポート項目
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2014/12/14	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>インポート項目[プロパティ]</remarks>
        ''' <history>
        '''    3/12/2014	Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Property ImportItem() As Constant.Fixed.EImportItem
            Get
                ' Without an assignment this returns ABBR, the zero member of the enum.
                Return Me.myImportItem
            End Get
            Set(ByVal value As Constant.Fixed.EImportItem)
                ' No range check is made, so any integer cast to the enum is stored as it is.
                Me.myImportItem = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  短縮インポート条件 -    プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        '''    2/12/2014	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property AbbrRequestItems() As Info.CAbbrRequestItems
            Get
                ' The constructed instance starts with both AutoChange flags False.
                Return Me.myAbbrRequestItems
            End Get
            Set(ByVal value As Info.CAbbrRequestItems)
                ' Copy and SetV3DataObject dereference this object, so it must not be set to
                ' Nothing.
                Me.myAbbrRequestItems = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  認証管理情報のインポート条件 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        '''    2/12/2014	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property TrackRequestItems() As Info.CTrackRequestItems
            Get
                ' The constructed instance starts with TrackTypePassword False and an empty key
                ' list.
                Return Me.myTrackRequestItems
            End Get
            Set(ByVal value As Info.CTrackRequestItems)
                ' The whole conditions object is replaced. The key list inside it is not cloned
                ' here, unlike in Copy.
                Me.myTrackRequestItems = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  ユーザーインポート条件 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        '''    2/12/2014	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property UserRequestItems() As Info.CUserRequestItems
            Get
                ' The constructed instance starts with both flags False and an empty key list.
                Return Me.myUserRequestItems
            End Get
            Set(ByVal value As Info.CUserRequestItems)
                ' The reference is stored as given, so the caller and this request share the same
                ' object afterwards.
                Me.myUserRequestItems = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' インポートデータ - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        '''    3/12/2014	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property ImportData() As Info.Parameter.CImportData
            Get
                ' Returns the import data object created with the request unless it has been
                ' replaced.
                Return Me.myImportData
            End Get
            Set(ByVal value As Info.Parameter.CImportData)
                ' Copy and SetV3DataObject both call into this object, so it must stay non-null.
                Me.myImportData = value
            End Set
        End Property

        ''' <summary>
        ''' バージョンキー - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        '''    3/12/2014	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property VersionKey() As String
            Get
                ' Returns Nothing until a version key is assigned.
                Return Me.myVersionKey
            End Get
            Set(ByVal value As String)
                ' Any string is accepted, including Nothing and empty.
                Me.myVersionKey = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2/12/2014	Created
        ''' </history>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	3/12/2014	Created
        '''     16/12/2014	機能別追加 バグNo.234
        ''' </history>
        Friend Function Copy() As CRequest
            ' Assigning to the function name sets the return value. The With block then overwrites
            ' each property of that new instance, replacing the section objects its constructor
            ' created.
            Copy = New CRequest
            With Copy
                ' Each section comes from that section's own Copy. For CommonSetting this is a new
                ' object with the same field values, but the ParentForm reference is shared.
                .CommonSetting = Me.CommonSetting.Copy()
                ' The copy receives whatever ImportLimitSetting.Copy returns, not this request's
                ' own reference.
                .ImportLimitSetting = Me.ImportLimitSetting.Copy()
                ' The enum is a value type, so plain assignment already yields an independent
                ' value.
                .ImportItem = Me.ImportItem
                ' The abbreviated conditions copy duplicates SendModeOptions through its own Copy
                ' and copies both Boolean flags.
                .AbbrRequestItems = Me.AbbrRequestItems.Copy()
                ' CTrackRequestItems.Copy uses ArrayList.Clone, which is shallow: the list is new,
                ' but its elements are the same objects.
                .TrackRequestItems = Me.TrackRequestItems.Copy()
                ' The user conditions copy carries AuthTypeServer and TrackOnWith and makes a
                ' shallow clone of the key list, in the same way as the track section.
                .UserRequestItems = Me.UserRequestItems.Copy()
                ' ImportData is duplicated through its own Copy, just like the other sections.
                .ImportData = Me.ImportData.Copy()
                ' Strings are immutable, so sharing the reference behaves like a copy.
                .VersionKey = Me.VersionKey
            End With
        End Function


        '機能別追加 UserID連携 2015/01/09 START
        ''' <summary>
        ''' V2データオブジェクト設定処理
        ''' </summary>
        ''' <param name="objRequest">リクエスト</param>
        ''' <remarks></remarks>
        Public Sub SetV3DataObject(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest)

            '2017/08/01 ADD START タイマー処理対応
            With objRequest

                '2017/08/01 ADD END タイマー処理対応
                'パラメータオブジェクトから取得
                Me.CommonSetting.SetV3DataObject(objRequest)
                ' Like CommonSetting above, this section receives the whole v2 request and reads
                ' its own part from it.
                Me.ImportLimitSetting.SetV3DataObject(objRequest)

                'インポート項目
                Select Case .ImportItem
                    ' The v2 members are matched by name, so their numeric values need not agree
                    ' with these. A value outside the three cases leaves ImportItem as it was, for
                    ' example ABBR on a freshly created request.
                    Case v2.Library.FileImportLib.Constant.Fixed.EImportItem.ABBR
                        Me.ImportItem = Constant.Fixed.EImportItem.ABBR
                    Case v2.Library.FileImportLib.Constant.Fixed.EImportItem.TRACK
                        Me.ImportItem = Constant.Fixed.EImportItem.TRACK
                    Case v2.Library.FileImportLib.Constant.Fixed.EImportItem.USER
                        Me.ImportItem = Constant.Fixed.EImportItem.USER
                End Select
                ' The abbreviated section copies AutoChange and AutoChange2 and passes the whole
                ' request on to its SendModeOptions.
                Me.AbbrRequestItems.SetV3DataObject(objRequest)
                ' The track and user key lists are taken as shallow clones, so adding or removing
                ' entries in the v2 lists later is not seen here.
                Me.TrackRequestItems.SetV3DataObject(objRequest)
                ' The user section also copies AuthTypeServer and TrackOnWith from the v2 user
                ' conditions.
                Me.UserRequestItems.SetV3DataObject(objRequest)

                ' ImportData receives the whole v2 request, like every other section.
                Me.ImportData.SetV3DataObject(objRequest)

                ' The key is copied last, after every section has been filled, and is shared by
                ' reference.
                Me.VersionKey = objRequest.VersionKey

            End With
        End Sub
        '機能別追加 UserID連携 2015/01/09 END

    End Class

End Namespace
