' Holds the state that one import run shares between the controller and every wizard form: the
' copied request, the result whose status ends the wizard, the file and page settings, the stack
' of created forms, and display settings. Each field starts as a new instance, so a fresh object
' has an empty form stack and default settings. The properties return the stored instances
' themselves, so a change made through one holder is seen by all.
#Region " Imports "
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Data.Info.Parameter
#End Region

Namespace Data
''' <summary>
''' パラメータのセット及び取得に関する処理を行うクラス
''' </summary>
''' <remarks></remarks>
Friend Class CFileImportData
    ' ========================================================================
    ' メンバ変数
    ' ========================================================================
#Region " Field "
    Private myRequest As New CRequest
    Private myResult As New CResult
    Private mySettingData As New Data.Info.Parameter.CSettingData()
    ''' <summary>
    ''' Used as a stack whose last element is the form currently shown. It is an untyped ArrayList,
    ''' so the controller casts entries to Form when reading them.
    ''' </summary>
    Private myForms As New ArrayList()
    ''' <summary>
    ''' Carries FormMaxPage, set when the first page is pushed, and the Point the controller uses to
    ''' place each dialog.
    ''' </summary>
    Private myAppSetting As New Data.Info.Parameter.CAppSetting
#End Region

    ' ========================================================================
    ' プロパティ
    ' ========================================================================
#Region " PROPERTY "
    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' request data
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Friend Property Request() As CRequest
        Get
            Return myRequest
        End Get
        Set(ByVal value As CRequest)
            ' Replacing the request here affects later readers only; a form that already holds the
            ' previous instance keeps using it.
            myRequest = value
        End Set
    End Property

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' result data
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Friend Property Result() As CResult
        Get
            Return myResult
        End Get
        Set(ByVal value As CResult)
            myResult = value
        End Set
    End Property

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' Setting data
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Friend Property SettingData() As Data.Info.Parameter.CSettingData
        Get
            Return mySettingData
        End Get
        Set(ByVal value As Data.Info.Parameter.CSettingData)
            mySettingData = value
        End Set
    End Property

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' 表示フォーム郡
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Friend Property Forms() As ArrayList
        Get
            Return myForms
        End Get
        Set(ByVal value As ArrayList)
            myForms = value
        End Set
    End Property

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' Appアウトラインの継続設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Friend Property AppSetting() As CAppSetting
        Get
            Return myAppSetting
        End Get
        Set(ByVal value As CAppSetting)
            myAppSetting = value
        End Set
    End Property
#End Region

End Class
End Namespace
