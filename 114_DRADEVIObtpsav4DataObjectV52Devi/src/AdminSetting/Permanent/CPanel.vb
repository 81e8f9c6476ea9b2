' Holds the panel settings as nested setting objects plus On/Off or free-form texts, each behind a
' plain property that the XML serializer can read and write. Every field is created or given
' starting text at its declaration, so a new instance already has non-Nothing members. Copy builds
' a new CPanel by calling Copy on each nested object and assigning each string. Equals walks the
' same members in the same order and returns False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' パネル設定
    ''' </summary>
    Public Class CPanel
#Region " Private Member "

        ''' <summary>
        ''' Each nested object is created here, not in the constructor. Copy and Equals call members
        ''' on all of them without a Nothing check, so they must stay non-Nothing.
        ''' </summary>
        Private mySystemAutoReset As New CSystemAutoReset
        Private myAutoReset As New CAutoReset
        ''' <summary>
        ''' AdfReset, AutoClearByUser, JobDisplay, CopyDisplay, Language and Unit start empty, while
        ''' the On/Off texts start as Off. Because Equals compares exact text, an empty value and
        ''' Off are unequal.
        ''' </summary>
        Private myAdfReset As String = ""
        Private myNextJobReset As New CNextJobReset
        Private myAutoClearByUser As String = ""
        Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
        Private myEnlargedDisplay As New CEnlargedDisplay
        Private myInitialMode As New CInitialMode
        Private myScanDisplay As New CScanDisplay
        Private myFaxDisplay As New CFaxDisplay
        Private myJobDisplay As String = ""
        Private myCopyDisplay As String = ""
        Private myLanguage As String = ""
        Private myLanguageDisplay As String = COMMON_OFF
        Private myUnit As String = ""
        Private myDisplayJamCode As String = COMMON_OFF
        Private myApplicationKey As New CApplicationKey
        ''' <summary>
        ''' Compared and copied last, through the list's own Copy and Equals.
        ''' </summary>
        Private myOpenapiApplicationEntryList As New COpenapiApplicationEntryList

#End Region

#Region "Constant"
        ''' <summary>
        ''' Metric = 5.08(㎝)
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"

        ''' <summary>
        ''' Inch = 0.200(INCH)
        ''' </summary>
        Public Const Unit_Inch As String = "Inch"

        ''' <summary>
        ''' InchFraction = 1/5(INCH)
        ''' </summary>
        Public Const Unit_InchFraction As String = "InchFraction"

        ''' <summary>
        ''' Starting text for NormalAndEnlargeInitialSetting, LanguageDisplay and DisplayJamCode. VB
        ''' lets the field initializers above use these constants even though they are declared
        ''' later.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Public Property"
        ''' <summary>
        ''' システムオートリセットデータ
        ''' </summary>
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                ' Returns the held object itself, so changes made through it alter this panel. The
                ' same holds for every nested property.
                Return Me.mySystemAutoReset
            End Get
            Set(ByVal value As CSystemAutoReset)
                Me.mySystemAutoReset = value
            End Set
        End Property

        ''' <summary>
        ''' オートリセットデータ
        ''' </summary>
        Public Property AutoReset() As CAutoReset
            Get
                Return Me.myAutoReset
            End Get
            Set(ByVal value As CAutoReset)
                Me.myAutoReset = value
            End Set
        End Property

        ''' <summary>
        ''' AutoResetー原稿トレイ
        ''' </summary>
        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal value As String)
                myAdfReset = value
            End Set
        End Property

        ''' <summary>
        ''' 後始末制御データ
        ''' </summary>
        Public Property NextJobReset() As CNextJobReset
            Get
                Return Me.myNextJobReset
            End Get
            Set(ByVal value As CNextJobReset)
                Me.myNextJobReset = value
            End Set
        End Property

        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal value As String)
                myAutoClearByUser = value
            End Set
        End Property

        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal value As String)
                ' Stored as given; nothing restricts it to COMMON_ON or COMMON_OFF.
                myNormalAndEnlargeInitialSetting = value
            End Set
        End Property

        Public Property InitialMode() As CInitialMode
            Get
                Return Me.myInitialMode
            End Get
            Set(ByVal value As CInitialMode)
                Me.myInitialMode = value
            End Set
        End Property

        Public Property ScanDisplay() As CScanDisplay
            Get
                Return Me.myScanDisplay
            End Get
            Set(ByVal value As CScanDisplay)
                Me.myScanDisplay = value
            End Set
        End Property

        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return Me.myFaxDisplay
            End Get
            Set(ByVal value As CFaxDisplay)
                Me.myFaxDisplay = value
            End Set
        End Property

        Public Property JobDisplay() As String
            Get
                Return Me.myJobDisplay
            End Get
            Set(ByVal value As String)
                Me.myJobDisplay = value
            End Set
        End Property

        Public Property CopyDisplay() As String
            Get
                Return Me.myCopyDisplay
            End Get
            Set(ByVal value As String)
                Me.myCopyDisplay = value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal value As String)
                Me.myLanguage = value
            End Set
        End Property

        Public Property LanguageDisplay() As String
            Get
                Return Me.myLanguageDisplay
            End Get
            Set(ByVal value As String)
                Me.myLanguageDisplay = value
            End Set
        End Property

        Public Property Unit() As String
            Get
                Return Me.myUnit
            End Get
            Set(ByVal value As String)
                ' Stores any text without checking it against the Unit_ constants.
                Me.myUnit = value
            End Set
        End Property

        Public Property DisplayJamCode() As String
            Get
                Return Me.myDisplayJamCode
            End Get
            Set(ByVal value As String)
                Me.myDisplayJamCode = value
            End Set
        End Property

        ''' <summary>
        ''' 拡大表示データ
        ''' </summary>
        Public Property EnlargedDisplay() As CEnlargedDisplay
            Get
                Return Me.myEnlargedDisplay
            End Get
            Set(ByVal value As CEnlargedDisplay)
                Me.myEnlargedDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' アプリケーションキーデータ
        ''' </summary>
        Public Property ApplicationKey() As CApplicationKey
            Get
                Return Me.myApplicationKey
            End Get
            Set(ByVal value As CApplicationKey)
                Me.myApplicationKey = value
            End Set
        End Property

        Public Property OpenapiApplicationEntryList() As COpenapiApplicationEntryList
            Get
                Return Me.myOpenapiApplicationEntryList
            End Get
            Set(ByVal value As COpenapiApplicationEntryList)
                Me.myOpenapiApplicationEntryList = value
            End Set
        End Property

#End Region


#Region "Constructor"
        ''' <summary>
        ''' The field initializers run before this empty body and already build every member, so
        ''' there is nothing to do here.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "Public Method"
        ''' <summary>
        ''' インスタンスの複製
        ''' </summary>
        Public Function Copy() As CPanel
            ' Nested settings come from each object's own Copy, and strings are assigned directly.
            ' Strings are immutable, so later changes to one panel's text do not reach the other.
            Dim objPanel As New CPanel()
            With objPanel

                .SystemAutoReset = Me.SystemAutoReset.Copy
                .AutoReset = Me.AutoReset.Copy
                .AdfReset = Me.AdfReset
                .NextJobReset = Me.NextJobReset.Copy
                .AutoClearByUser = Me.AutoClearByUser
                .NormalAndEnlargeInitialSetting = Me.NormalAndEnlargeInitialSetting
                .EnlargedDisplay = Me.EnlargedDisplay.Copy
                .InitialMode = Me.InitialMode.Copy
                .ScanDisplay = Me.ScanDisplay.Copy
                .FaxDisplay = Me.FaxDisplay.Copy
                .JobDisplay = Me.JobDisplay
                .CopyDisplay = Me.CopyDisplay
                .Language = Me.Language
                .LanguageDisplay = Me.LanguageDisplay
                .Unit = Me.Unit
                .DisplayJamCode = Me.DisplayJamCode

                'アプリケーションキーはパネルのみ
                .ApplicationKey = Me.ApplicationKey.Copy

                ' Copied the same way as the other nested members, so the result depends on the
                ' list's own Copy.
                .OpenapiApplicationEntryList = Me.OpenapiApplicationEntryList.Copy

            End With
            Return objPanel
        End Function

        ''' <summary>
        ''' As an Overloads by parameter type, this is chosen only for a CPanel argument; calls made
        ''' through an Object reference use Object.Equals. objInfo and this panel's string
        ''' properties must be non-Nothing, since members are called on them directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
            With objInfo
                ' Checks run in the same member order as Copy, and the first mismatch ends the
                ' walk, so later members are not compared.
                If Not Me.SystemAutoReset.Equals(.SystemAutoReset) Then Return False
                If Not Me.AutoReset.Equals(.AutoReset) Then Return False
                ' Instance String.Equals is ordinal and case-sensitive, so On and on differ.
                If Not Me.AdfReset.Equals(.AdfReset) Then Return False
                If Not Me.NextJobReset.Equals(.NextJobReset) Then Return False
                If Not Me.AutoClearByUser.Equals(.AutoClearByUser) Then Return False
                If Not Me.NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) Then Return False
                If Not Me.EnlargedDisplay.Equals(.EnlargedDisplay) Then Return False
                If Not Me.InitialMode.Equals(.InitialMode) Then Return False
                If Not Me.ScanDisplay.Equals(.ScanDisplay) Then Return False
                If Not Me.FaxDisplay.Equals(.FaxDisplay) Then Return False
                If Not Me.JobDisplay.Equals(.JobDisplay) Then Return False
                If Not Me.CopyDisplay.Equals(.CopyDisplay) Then Return False
                If Not Me.Language.Equals(.Language) Then Return False
                If Not Me.LanguageDisplay.Equals(.LanguageDisplay) Then Return False
                If Not Me.Unit.Equals(.Unit) Then Return False
                If Not Me.DisplayJamCode.Equals(.DisplayJamCode) Then Return False

                'アプリケーションキーはパネルのみ
                If Not Me.ApplicationKey.Equals(.ApplicationKey) Then Return False

                If Not Me.OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) Then Return False


            End With
            ' Reached only when every member matched.
            Return True
        End Function


#End Region


    End Class

End Namespace
