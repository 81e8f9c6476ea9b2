' Carries the outcome of an import back to the caller: status, device file class, row-selection
' kind, device data and the address auto-change settings. A new instance starts at Status NONE,
' FileClass NONE and LimitListSelect START_ROW, the first member of each enum. It also starts with
' new DataObject and AbbrAutoChange objects. Copy duplicates the enum values and calls Copy on
' both objects.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant.Fixed
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.Parameter

Namespace Data
''' <summary>
''' 応答内容クラス
''' </summary>
''' <remarks></remarks>
Public Class CResult

#Region " Fields "

    ''' <summary>
    ''' 状態
    ''' </summary>
    ''' <remarks></remarks>
    Private myStatus As EStatus

    ''' <summary>
    ''' 機器データ
    ''' </summary>
    ''' <remarks></remarks>
    Private myFileClass As EFileClass

    ' 記録タイプ
    Private myLimitListSelect As ELimitListSelect

    ''' <summary>
    ''' データ本体[機器データ]
    ''' </summary>
    ''' <remarks></remarks>
    Private myDataObject As New CDevice

    ''' <summary>
    ''' アドレスオートチェンジ
    ''' </summary>
    ''' <remarks></remarks>
    Private myAbbrAutoChange As New CAbbrAutoChange

#End Region

#Region " Constructor "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

#End Region

#Region " Property "

    ''' <summary>
    ''' 状態
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Status() As EStatus
        Get
            ' The controller ends its dialog loop on any value other than NONE. After Execute,
            ' NONE remains only after a caught exception, while CANCEL and OK come from the
            ' dialogs.
            Return myStatus
        End Get
        Set(ByVal Value As EStatus)
            myStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器データ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property FileClass() As EFileClass
        Get
            Return myFileClass
        End Get
        Set(ByVal Value As EFileClass)
            myFileClass = Value
        End Set
    End Property

    ''' <summary>
    ''' 記録タイプ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property LimitListSelect() As ELimitListSelect
        Get
            ' The controller sets this only when the request's limit is LIST_SELECT. Otherwise it
            ' keeps START_ROW or whatever value was copied in.
            Return myLimitListSelect
        End Get
        Set(ByVal Value As ELimitListSelect)
            myLimitListSelect = Value
        End Set
    End Property


    ''' <summary>
    ''' データ本体[機器データ]
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property DataObject() As CDevice
        Get
            Return myDataObject
        End Get
        Set(ByVal Value As CDevice)
            myDataObject = Value
        End Set
    End Property

    ''' <summary>
    ''' アドレスオートチェンジ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AbbrAutoChange() As CAbbrAutoChange
        Get
            Return myAbbrAutoChange
        End Get
        Set(ByVal Value As CAbbrAutoChange)
            myAbbrAutoChange = Value
        End Set
    End Property

#End Region

#Region " Method "

    ''' <summary>
    ''' 応答内容のコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Copy() As CResult
        Dim result As New CResult
        With result
            .Status = Me.Status
            .FileClass = Me.FileClass
            .LimitListSelect = Me.LimitListSelect
            ' DataObject and AbbrAutoChange must not be Nothing here, because both are copied
            ' without a check. A result whose DataObject was set to Nothing after a cancel cannot
            ' be copied.
            .DataObject = Me.DataObject.Copy
            .AbbrAutoChange = Me.AbbrAutoChange.Copy
        End With
        Return result
    End Function

#End Region

End Class
End Namespace
