' Holds the outcome of a file import: a status code, the detected file class, the limit-list
' selection, device data and address-book auto-change data. Copy makes a new result and duplicates
' the two nested objects through their own Copy methods. SetV3DataObject fills this result from a
' v2 library CResult and translates each enum member by name. The enum fields start at 0, so a new
' result reads NONE, NONE and START_ROW until they are assigned.
Namespace Data
    ''' <summary>
    ''' CResult
    ''' FileImportライブラリ処理結果格納クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CResult
        ' ＜定数＞
        ' ＜変数＞
        ''' <summary>
        ''' ステータス情報
        ''' </summary>
        ''' <remarks></remarks>
        Dim myStatus As Constant.Fixed.EStatus
        ''' <summary>
        ''' ファイルは何形式かを保持する。
        ''' </summary>
        ''' <remarks></remarks>
        Dim myFileClass As Constant.Fixed.EFileClass
        ''' <summary>
        ''' 制限リスト選択
        ''' </summary>
        ''' <remarks></remarks>
        Dim myLimitListSelect As Constant.Fixed.ELimitListSelect
        ''' <summary>
        ''' 機器情報
        ''' </summary>
        ''' <remarks></remarks>
        Dim myDeviceData As Info.Parameter.CDeviceData = New Info.Parameter.CDeviceData()
        ''' <summary>
        ''' アドレス帳自動変更
        ''' </summary>
        ''' <remarks></remarks>
        Dim myAbbrAutoChange As Info.Parameter.CAbbrAutoChange = New Info.Parameter.CAbbrAutoChange()

        ' ＜プロパティ＞
        ''' <summary>
        ''' ステータス情報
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
        ''' ファイルは何形式かを保持する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FileClass() As Constant.Fixed.EFileClass
            Get
                Return myFileClass
            End Get
            Set(ByVal Value As Constant.Fixed.EFileClass)
                myFileClass = Value
            End Set
        End Property
        ''' <summary>
        ''' 制限リスト選択
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LimitListSelect() As Constant.Fixed.ELimitListSelect
            Get
                Return myLimitListSelect
            End Get
            Set(ByVal Value As Constant.Fixed.ELimitListSelect)
                myLimitListSelect = Value
            End Set
        End Property
        ''' <summary>
        ''' 機器情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceData() As Info.Parameter.CDeviceData
            Get
                Return myDeviceData
            End Get
            Set(ByVal Value As Info.Parameter.CDeviceData)
                ' SetV3DataObject never assigns DeviceData, so inside this class it is only
                ' replaced through this setter, as Copy does on its clone.
                myDeviceData = Value
            End Set
        End Property
        ''' <summary>
        ''' アドレス帳自動変更
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AbbrAutoChange() As Info.Parameter.CAbbrAutoChange
            Get
                Return myAbbrAutoChange
            End Get
            Set(ByVal Value As Info.Parameter.CAbbrAutoChange)
                myAbbrAutoChange = Value
            End Set
        End Property


        ''' <summary>
        ''' Status, FileClass and LimitListSelect are enum values and are copied directly.
        ''' DeviceData and AbbrAutoChange are set to the results of their own Copy methods instead
        ''' of the references held here.
        ''' </summary>
        Friend Function Copy() As CResult
            Dim clone As CResult = New CResult()
            With clone
                .Status = Status
                .FileClass = FileClass
                .LimitListSelect = LimitListSelect
                .DeviceData = DeviceData.Copy()
                .AbbrAutoChange = AbbrAutoChange.Copy()
            End With
            Return clone
        End Function
        ''' <summary>
        ''' Translates a v2 library CResult into this instance. Inside the With block, dotted names
        ''' read objResult and Me names write to this result. DeviceData is not touched here, so it
        ''' keeps whatever it held before the call.
        ''' </summary>
        Public Sub SetV3DataObject(ByVal objResult As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CResult)
            With objResult
                ' Each status is matched by name, not by number. EStatus is declared out of
                ' numeric order (OK is 1, CANCEL 2, ERROR_FILE_USE 3), and an explicit case for
                ' each name means the two enums need not share values. A v2 status with no case
                ' here leaves Status as it was, which is NONE on a new result.
                Select Case .Status
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.CANCEL
                        Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.CANCEL
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_EMPTY
                        Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_EMPTY
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                        Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_SELECT
                        Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_SELECT
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                        Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_USE
                        Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_USE
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
                        Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.NONE
                        Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.NONE
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EStatus.OK
                        Me.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.OK
                End Select

                ' The file class uses the same name-to-name translation. A v2 value that matches
                ' no case leaves FileClass unchanged, which is NONE on a new result.
                Select Case .FileClass
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.BIN
                        Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EFileClass.BIN
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.CSV
                        Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EFileClass.CSV
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.LDIF
                        Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EFileClass.LDIF
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.NONE
                        Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EFileClass.NONE
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.STRUCTURED_TEXT
                        Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EFileClass.STRUCTURED_TEXT
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EFileClass.TEXT
                        Me.FileClass = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EFileClass.TEXT
                End Select

                ' Only the two defined selections are mapped. Any other v2 value leaves
                ' LimitListSelect at its earlier value, which is START_ROW by default.
                Select Case .LimitListSelect
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.ELimitListSelect.SELECT_ROW
                        Me.LimitListSelect = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ELimitListSelect.SELECT_ROW
                    Case DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.ELimitListSelect.START_ROW
                        Me.LimitListSelect = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.ELimitListSelect.START_ROW
                End Select
                ' The auto-change part gets the whole v2 result, not a sub-object, and does its
                ' own reading from it. It runs last, after the three enums have been set.
                Me.AbbrAutoChange.SetV3DataObject(objResult)
            End With
        End Sub
    End Class
End Namespace
