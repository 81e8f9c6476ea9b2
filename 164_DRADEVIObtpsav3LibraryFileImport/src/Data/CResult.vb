' Holds the outcome of an import: a status, the detected file class, how the limited import's
' starting row was chosen, the resulting V3 device data object, and the abbreviated-entry
' auto-change options. Copy produces a new result whose enum fields are copied by value and whose
' data object and options come from their own Copy methods. SetV3DataObject converts a v2 library
' result into this instance. It translates each v2 enum to the member of the same name here, one
' Select Case per field, then lets CAbbrAutoChange pull its five flags from the v2 result.
' DataObjectV30 is the one member that SetV3DataObject leaves untouched.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant

Namespace Data
    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : CResult
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    結果情報クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2005/7/4	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class CResult

        ''' <summary>
        ''' ステータス - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myStatus As Constant.Fixed.EStatus
        ''' <summary>
        ''' ファイル形式 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        Private myFileClass As Constant.Fixed.EFileClass
        ''' <summary>
        ''' インポートするデータの件数に制限を設ける場合の選択方法
        ''' </summary>
        ''' <remarks></remarks>
        Private myLimitListSelect As Constant.Fixed.ELimitListSelect

        ''' <summary>
        ''' V3データオブジェクト
        ''' </summary>
        ''' <remarks></remarks>
        Private myDataObjectV30 As New DataObjectV30.CDevice

        ''' <summary>
        ''' 短縮インポライン - メンバー変数(*)
        ''' </summary>
        ''' <remarks></remarks>
        Private myAbbrAutoChange As New Info.Parameter.CAbbrAutoChange


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ステータス - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/7/4	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Status() As Constant.Fixed.EStatus
            Get
                ' Starts at NONE (0) on a new result.
                Return Me.myStatus
            End Get
            Set(ByVal Value As Constant.Fixed.EStatus)
                ' Any enum value, including an undefined number, is stored without checking.
                Me.myStatus = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ファイル形式 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/7/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property FileClass() As Constant.Fixed.EFileClass
            Get
                ' Starts at NONE (0) until a file class is assigned.
                Return Me.myFileClass
            End Get
            Set(ByVal Value As Constant.Fixed.EFileClass)
                Me.myFileClass = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' インポートするデータの件数に制限を設ける場合の選択方法 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/7/29	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property LimitListSelect() As Constant.Fixed.ELimitListSelect
            Get
                ' Starts at START_ROW (0).
                Return Me.myLimitListSelect
            End Get
            Set(ByVal Value As Constant.Fixed.ELimitListSelect)
                Me.myLimitListSelect = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' V3データオブジェクト - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property DataObjectV30() As DataObjectV30.CDevice
            Get
                ' The device object is constructed with the result, so callers never receive
                ' Nothing here unless it has been replaced.
                Return Me.myDataObjectV30
            End Get
            Set(ByVal Value As DataObjectV30.CDevice)
                ' SetV3DataObject never assigns this property, so a converted result keeps
                ' whatever device object it already held.
                Me.myDataObjectV30 = Value
            End Set
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 短縮自動変換最終リスト - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Property AbbrAutoChange() As Info.Parameter.CAbbrAutoChange
            Get
                ' Created with the result, so all five flags start False.
                Return Me.myAbbrAutoChange
            End Get
            Set(ByVal Value As Info.Parameter.CAbbrAutoChange)
                ' Copy calls into this object, so it must not be set to Nothing.
                Me.myAbbrAutoChange = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <remarks></remarks>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	24/12/2014	Created
        ''' </history>
        ''' <returns></returns>
        Friend Function Copy() As CResult
            ' The return value is built in place through the function name, and the With block
            ' overwrites the new instance's fields.
            Copy = New CResult
            With Copy
                ' These three are enum value types, so plain assignment gives the copy independent
                ' values.
                .Status = Me.Status
                .FileClass = Me.FileClass
                .LimitListSelect = Me.LimitListSelect
                '機能別追加 UserID連携 2014/01/08 START
                .DataObjectV30 = Me.DataObjectV30.Copy
                '機能別追加 UserID連携 2014/01/08 END
                .AbbrAutoChange = Me.AbbrAutoChange.Copy()
            End With
        End Function

        '機能別追加 UserID連携 2015/01/09 START

        ''' <summary>
        ''' V2データオブジェクト設定処理
        ''' </summary>
        ''' <param name="objResult">結果情報クラス</param>
        ''' <remarks></remarks>
        Public Sub SetV3DataObject(ByVal objResult As v2.Library.FileImportLib.Data.CResult)

            '2017/08/01 ADD START タイマー処理対応
            With objResult

                'ステータスセット
                Select Case .Status
                    ' The cases compare v2 members by name, not by number. For example, v2 OK
                    ' becomes OK (1) here whatever number it has in the v2 enum. A v2 status
                    ' outside the nine handled cases leaves Status unchanged.
                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.CANCEL
                        Me.Status = Constant.Fixed.EStatus.CANCEL
                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_EMPTY
                        Me.Status = Constant.Fixed.EStatus.ERROR_FILE_EMPTY
                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                        Me.Status = Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_SELECT
                        Me.Status = Constant.Fixed.EStatus.ERROR_FILE_SELECT
                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                        Me.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_USE
                        ' This maps to 3 in this library's status enum.
                        Me.Status = Constant.Fixed.EStatus.ERROR_FILE_USE

                        '機能別追加 本体設定を使用して認証 2015/03/26 START
                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
                        ' This maps to 8 here, the last member of this library's status enum.
                        Me.Status = Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
                        '機能別追加 本体設定を使用して認証 2015/03/26 END

                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.NONE
                        ' NONE and OK come last, but case order does not matter because each case
                        ' tests for a single distinct value.
                        Me.Status = Constant.Fixed.EStatus.NONE
                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.OK
                        Me.Status = Constant.Fixed.EStatus.OK
                End Select

                'ファイル形式セット
                Select Case .FileClass
                    ' Each of the six v2 file classes has a same-named target. An unmatched value
                    ' keeps the previous FileClass, which is NONE on a new result.
                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.BIN
                        Me.FileClass = Constant.Fixed.EFileClass.BIN
                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.CSV
                        Me.FileClass = Constant.Fixed.EFileClass.CSV
                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.LDIF
                        Me.FileClass = Constant.Fixed.EFileClass.LDIF
                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.NONE
                        Me.FileClass = Constant.Fixed.EFileClass.NONE
                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.STRUCTURED_TEXT
                        Me.FileClass = Constant.Fixed.EFileClass.STRUCTURED_TEXT
                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.TEXT
                        Me.FileClass = Constant.Fixed.EFileClass.TEXT
                End Select

                'インポートするデータの件数に制限を設ける場合の選択方法セット
                Select Case .LimitListSelect
                    ' Only the two members are handled, and an unmatched value keeps the previous
                    ' setting, which is START_ROW on a new result. After this, the auto-change
                    ' options are filled from the same v2 result.
                    Case v2.Library.FileImportLib.Constant.Fixed.ELimitListSelect.SELECT_ROW
                        Me.LimitListSelect = Constant.Fixed.ELimitListSelect.SELECT_ROW
                    Case v2.Library.FileImportLib.Constant.Fixed.ELimitListSelect.START_ROW
                        Me.LimitListSelect = Constant.Fixed.ELimitListSelect.START_ROW
                End Select

                '　短縮自動変換オプションセット
                Me.AbbrAutoChange.SetV3DataObject(objResult)

            End With
            '2017/08/01 ADD END タイマー処理対応


        End Sub
        '機能別追加 UserID連携 2015/01/09 END

    End Class

End Namespace
