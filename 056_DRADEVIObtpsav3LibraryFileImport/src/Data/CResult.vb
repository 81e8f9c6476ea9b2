' Carries the outcome of one import back to the caller: a status, the detected file class, where
' the list cursor should go, the imported device data and the ABBR auto-change options. Copy
' duplicates the object, calling Copy on the two object members and assigning the enum values
' directly. SetV3DataObject takes a result from the v2 library and translates each enum case by
' case by member name, then hands the v2 result to AbbrAutoChange. That method does not touch
' DataObjectV31, which keeps whatever it held before.
Namespace Data
    Public Class CResult

#Region "内部変数"

        ''' <summary>
        ''' These enum fields have no initializer, so a new result reads NONE, NONE and START_ROW,
        ''' each the 0 member of its enum.
        ''' </summary>
        Private myStatus As Constant.Fixed.EStatus
        Private myFileClass As Constant.Fixed.EFileClass
        Private myLimitListSelect As Constant.Fixed.ELimitListSelect
        ''' <summary>
        ''' Created with New, so DataObjectV31 is not Nothing on a fresh result.
        ''' </summary>
        Private myDataObjectV31 As New DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
        Private myAbbrAutoChange As New Info.Parameter.CAbbrAutoChange

#End Region

#Region "公開プロパティ"

        ''' <summary>
        ''' ステータス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Status() As Constant.Fixed.EStatus
            Get
                Return myStatus
            End Get
            Set(ByVal Value As Constant.Fixed.EStatus)
                myStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' ファイル種別
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FileClass() As Constant.Fixed.EFileClass
            Get
                Return myFileClass
            End Get
            Set(ByVal value As Constant.Fixed.EFileClass)
                myFileClass = value
            End Set
        End Property

        ''' <summary>
        ''' 一覧選択時のカーソル位置
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LimitListSelect() As Constant.Fixed.ELimitListSelect
            Get
                Return myLimitListSelect
            End Get
            Set(ByVal value As Constant.Fixed.ELimitListSelect)
                myLimitListSelect = value
            End Set
        End Property

        ''' <summary>
        ''' 取込データ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DataObjectV31() As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
            Get
                Return myDataObjectV31
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice)
                myDataObjectV31 = value
            End Set
        End Property

        ''' <summary>
        ''' 短縮自動変換設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AbbrAutoChange() As Info.Parameter.CAbbrAutoChange
            Get
                Return myAbbrAutoChange
            End Get
            Set(ByVal value As Info.Parameter.CAbbrAutoChange)
                myAbbrAutoChange = value
            End Set
        End Property

#End Region

#Region "内部プロパティ処理"
        ''' <summary>
        ''' オブジェクトのコピーを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function Copy() As CResult

            ' A new CResult already has its own DataObjectV31 and AbbrAutoChange; the lines below
            ' replace both with copies of this object's members.
            Dim c As New CResult

            With c
                ' Status, FileClass and LimitListSelect are enums, so assignment copies the value.
                .Status = Status
                .FileClass = FileClass
                .LimitListSelect = LimitListSelect
                ' AbbrAutoChange.Copy puts its five Booleans into a new object, so the two results
                ' do not share option flags. DataObjectV31 is duplicated by its own Copy.
                .DataObjectV31 = Me.DataObjectV31.Copy
                .AbbrAutoChange = AbbrAutoChange.Copy
            End With

            Return c

        End Function
#End Region

#Region "V3オブジェクト用処理"
        ''*****************************************************************************
        '''' <summary>
        '''' V3用DataObjectの設定
        '''' </summary>
        '''' <param name="objResult"></param>
        '''' <remarks></remarks>
        ''*****************************************************************************
        Public Sub SetV3DataObject(ByVal objResult As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CResult)

            ' objResult must not be Nothing, because reading its Status is the first access and
            ' would raise a NullReferenceException.
            Dim objResultData As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CResult = objResult

            ' Each v2 status maps to the v3 member of the same name. Nine v2 members are listed,
            ' and any other value leaves Status as it was. Example: a v2 CANCEL becomes the v3
            ' CANCEL, whatever integer either enum gives it.
            Select Case objResultData.Status
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.CANCEL
                    Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EStatus.CANCEL
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_EMPTY
                    Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EStatus.ERROR_FILE_EMPTY
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                    Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_SELECT
                    Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EStatus.ERROR_FILE_SELECT
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                    Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_USE
                    Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EStatus.ERROR_FILE_USE
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
                    Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.NONE
                    Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EStatus.NONE
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.OK
                    Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EStatus.OK
            End Select


            ' Six branches, one each for NONE, BIN, TEXT, CSV, LDIF and STRUCTURED_TEXT, again
            ' matched by name; a v2 value outside them leaves FileClass unchanged.
            Select Case objResultData.FileClass
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.BIN
                    Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EFileClass.BIN
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.CSV
                    Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EFileClass.CSV
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.LDIF
                    Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EFileClass.LDIF
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.NONE
                    Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EFileClass.NONE
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.STRUCTURED_TEXT
                    Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EFileClass.STRUCTURED_TEXT
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.TEXT
                    Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.EFileClass.TEXT
            End Select

            ' Only SELECT_ROW and START_ROW are mapped; any other v2 value keeps the current
            ' LimitListSelect, which is START_ROW on a fresh result.
            Select Case objResultData.LimitListSelect
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.ELimitListSelect.SELECT_ROW
                    Me.LimitListSelect = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.ELimitListSelect.SELECT_ROW
                Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.ELimitListSelect.START_ROW
                    Me.LimitListSelect = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.Fixed.ELimitListSelect.START_ROW
            End Select

            ' The v2 result, not the request, supplies the auto-change flags; CAbbrAutoChange
            ' reads its AbbrAutoChange member.
            Me.AbbrAutoChange.SetV3DataObject(objResultData)

            ' Only the local reference is dropped; the caller's v2 result is left as it was.
            objResultData = Nothing

        End Sub


#End Region
    End Class
End Namespace
