' Holds the device's persistent settings as 29 separate sub-setting objects, covering areas such
' as print, copy, scan, fax, power, security and counters, each reachable through a read/write
' property. Copy creates a new holder and assigns to each property the result of the matching
' sub-object's Copy, leaving copy depth to those sub-types. Equals visits the same 29 members in
' the same sequence and returns False as soon as one sub-object's Equals disagrees. Neither method
' guards against a member set to Nothing; the As New initializers ensure none is Nothing on a new
' instance.
Option Strict On
Option Explicit On

Namespace AdminSetting

    ''' <summary>
    ''' デバイス別システム設定  Sub Class for Device
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDevicePermanentSetting
        ''' <summary>
        ''' Because each field uses As New, a just-constructed object has a default sub-setting in
        ''' all 29 slots. Copy and Equals depend on this, since they dereference every member
        ''' unchecked.
        ''' </summary>
        Private myPrintSetting As New Permanent.CPrintSetting
        Private myCopySetting As New Permanent.CCopySetting
        Private myScan As New Permanent.CScan
        Private myFax As New Permanent.CPermanentFax
        Private myIfax As New Permanent.CPermanentIfax
        ''' <summary>
        ''' The system group's panel, power and date-time settings sit beside the system object as
        ''' their own fields, so each is duplicated and compared independently, and reassigning one
        ''' field does not alter the others.
        ''' </summary>
        Private mySystemPermanentSetting As New Permanent.CSystemPermanentSetting
        Private myPanel As New Permanent.CPanel
        Private myPower As New Permanent.CPower
        Private myDateTimeSetting As New Permanent.CDateTimeSetting
        Private myAlert As New Permanent.CAlert
        Private myWeeklyTimer As New Permanent.CWeeklyTimer
        Private myImageAdjust As New Permanent.CPermanentImageAdjust
        Private myPaperFeedTray As New Permanent.CPaperFeedTray
        Private myCommonPaperHandling As New Permanent.CCommonPaperHandling
        Private myOperationLevel As New Permanent.COperationLevel
        Private myScannerImageArea As New Permanent.CScannerImageArea
        Private mySecurity As New Permanent.CSecurity
        Private myCounter As New Permanent.CCounter
        Private myAdmin As New Permanent.CAdmin
        Private myTsi As New Permanent.CTsi
        Private myWorkingDaySetting As New Permanent.CWorkingDaySetting
        Private myNetworkFaxPermanentInf As New Permanent.CNetworkFaxPermanentInf
        Private myReferLicenceSetting As New Permanent.CReferLicenceSetting
        Private myAuthDeviceSetting As New Permanent.CAuthDeviceSetting
        Private myHeaderFooterInf As New Permanent.CHeaderFooterInf
        Private myFileListStamp As New Permanent.CFileListStamp
        Private myBox As New Permanent.CBox
        Private myCustomPaper As New Permanent.CCustomPaper
        ''' <summary>
        ''' Adding a sub-setting means updating four places together: a field, its property, a line
        ''' in Copy and a check in Equals. Without the Copy line a copy keeps the default object for
        ''' that member, and without the Equals check differences in it go unnoticed.
        ''' </summary>
        Private myUbiquitousPrintSetting As New Permanent.CUbiquitousPrintSetting

        ''' <summary> 
        ''' 本体：プリント設定
        ''' </summary>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                ' Every accessor here only reads or writes its field, with no validation,
                ' defaulting or change tracking, so Copy and Equals see exactly what was last
                ' stored.
                Return Me.myPrintSetting
            End Get
            Set(ByVal value As Permanent.CPrintSetting)
                ' The setter takes Nothing without complaint, but Copy and Equals then throw a
                ' NullReferenceException when they reach that member.
                Me.myPrintSetting = value
            End Set
        End Property

        ''' <summary> 
        ''' 本体：コピー設定
        ''' </summary>
        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return Me.myCopySetting
            End Get
            Set(ByVal value As Permanent.CCopySetting)
                ' Unrelated to the Copy method below: this property just holds one sub-setting
                ' object, which Copy duplicates like the rest.
                Me.myCopySetting = value
            End Set
        End Property

        ''' <summary> 
        ''' 本体：スキャン設定
        ''' </summary>
        Public Property Scan() As Permanent.CScan
            Get
                Return Me.myScan
            End Get
            Set(ByVal value As Permanent.CScan)
                Me.myScan = value
            End Set
        End Property

        ''' <summary> 
        ''' 本体：ファクス設定
        ''' </summary>
        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return Me.myFax
            End Get
            Set(ByVal value As Permanent.CPermanentFax)
                Me.myFax = value
            End Set
        End Property

        ''' <summary> 
        ''' 本体：Ifax設定
        ''' </summary>
        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return Me.myIfax
            End Get
            Set(ByVal value As Permanent.CPermanentIfax)
                Me.myIfax = value
            End Set
        End Property

        ''' <summary>
        ''' 本体：システム設定
        ''' </summary>
        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting

            Get
                Return mySystemPermanentSetting
            End Get

            Set(ByVal value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = value
            End Set

        End Property

        ''' <summary>
        ''' 本体：システム設定>パネル
        ''' </summary>
        Public Property Panel() As Permanent.CPanel

            Get
                Return myPanel
            End Get

            Set(ByVal value As Permanent.CPanel)
                myPanel = value
            End Set

        End Property

        ''' <summary>
        ''' 本体：システム設定>本体電源
        ''' </summary>
        Public Property Power() As Permanent.CPower

            Get
                Return myPower
            End Get

            Set(ByVal value As Permanent.CPower)
                myPower = value
            End Set

        End Property

        ''' <summary>
        ''' 本体：システム設定>日時
        ''' </summary>
        Public Property DateTimeSetting() As Permanent.CDateTimeSetting

            Get
                Return myDateTimeSetting
            End Get

            Set(ByVal value As Permanent.CDateTimeSetting)
                myDateTimeSetting = value
            End Set

        End Property

        ''' <summary>
        ''' 本体設定：アラート設定
        ''' </summary>
        Public Property Alert() As Permanent.CAlert

            Get
                Return myAlert
            End Get

            Set(ByVal value As Permanent.CAlert)
                myAlert = value
            End Set

        End Property

        ''' <summary>
        ''' 本体設定：週間タイマー
        ''' </summary>
        Public Property WeeklyTimer() As Permanent.CWeeklyTimer

            Get
                Return myWeeklyTimer
            End Get

            Set(ByVal value As Permanent.CWeeklyTimer)
                myWeeklyTimer = value
            End Set

        End Property

        ''' <summary> 
        ''' 本体：画質調整
        ''' </summary>
        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust

            Get
                Return myImageAdjust
            End Get

            Set(ByVal value As Permanent.CPermanentImageAdjust)
                myImageAdjust = value
            End Set

        End Property

        ''' <summary> 
        ''' 本体：用紙給紙・搬送
        ''' </summary>
        Public Property PaperFeedTray() As Permanent.CPaperFeedTray

            Get
                Return Me.myPaperFeedTray
            End Get

            Set(ByVal value As Permanent.CPaperFeedTray)
                Me.myPaperFeedTray = value
            End Set

        End Property

        ''' <summary> 
        ''' 用紙設定：コモンの用紙処理
        ''' </summary>
        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling

            Get
                Return Me.myCommonPaperHandling
            End Get

            Set(ByVal value As Permanent.CCommonPaperHandling)
                Me.myCommonPaperHandling = value
            End Set

        End Property

        ''' <summary> 
        ''' 本体：オペレーションレベル
        ''' </summary>
        Public Property OperationLevel() As Permanent.COperationLevel

            Get
                Return Me.myOperationLevel
            End Get

            Set(ByVal value As Permanent.COperationLevel)
                Me.myOperationLevel = value
            End Set

        End Property

        ''' <summary> 
        ''' 本体：スキャナ画像面積補正
        ''' </summary>
        Public Property ScannerImageArea() As Permanent.CScannerImageArea

            Get
                Return Me.myScannerImageArea
            End Get

            Set(ByVal value As Permanent.CScannerImageArea)
                Me.myScannerImageArea = value
            End Set

        End Property

        ''' <summary> 
        ''' 本体：セキュリティー
        ''' </summary>
        Public Property Security() As Permanent.CSecurity

            Get
                Return mySecurity
            End Get

            Set(ByVal value As Permanent.CSecurity)
                mySecurity = value
            End Set

        End Property

        ''' <summary> 
        ''' 本体：カウンター
        ''' </summary>
        Public Property Counter() As Permanent.CCounter

            Get
                Return Me.myCounter
            End Get

            Set(ByVal value As Permanent.CCounter)
                Me.myCounter = value
            End Set

        End Property


        ''' <summary> 
        ''' 本体：管理設定
        ''' </summary>
        Public Property Admin() As Permanent.CAdmin
            Get
                Return Me.myAdmin
            End Get

            Set(ByVal value As Permanent.CAdmin)
                Me.myAdmin = value
            End Set

        End Property


        ''' <summary> 
        ''' 本体：TSI
        ''' </summary>
        Public Property Tsi() As Permanent.CTsi
            Get
                Return Me.myTsi
            End Get

            Set(ByVal value As Permanent.CTsi)
                Me.myTsi = value
            End Set

        End Property

        ''' <summary> 
        ''' 本体：曜日設定
        ''' </summary>
        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return Me.myWorkingDaySetting
            End Get
            Set(ByVal value As Permanent.CWorkingDaySetting)
                Me.myWorkingDaySetting = value
            End Set
        End Property

        ''' <summary> 
        ''' 本体：ネットワークファクス
        ''' </summary>
        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return Me.myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As Permanent.CNetworkFaxPermanentInf)
                Me.myNetworkFaxPermanentInf = value
            End Set
        End Property

        ''' <summary> 
        ''' 本体：リファレンスライセンス設定
        ''' </summary>
        Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return Me.myReferLicenceSetting
            End Get
            Set(ByVal value As Permanent.CReferLicenceSetting)
                Me.myReferLicenceSetting = value
            End Set
        End Property

        ''' <summary> 
        ''' 本体：個人認証機器設定
        ''' </summary>
        Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                Return Me.myAuthDeviceSetting
            End Get
            Set(ByVal value As Permanent.CAuthDeviceSetting)
                Me.myAuthDeviceSetting = value
            End Set
        End Property


        ''' <summary> 
        ''' 本体：ヘッダフッダ
        ''' </summary>
        Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return Me.myHeaderFooterInf
            End Get
            Set(ByVal value As Permanent.CHeaderFooterInf)
                Me.myHeaderFooterInf = value
            End Set
        End Property

        ''' <summary> 
        ''' 本体：ファイル一覧スタンプ
        ''' </summary>
        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return Me.myFileListStamp
            End Get
            Set(ByVal value As Permanent.CFileListStamp)
                Me.myFileListStamp = value
            End Set
        End Property

        ''' <summary> 
        ''' 保存領域/機能：古いファイルの自動削除設定
        ''' </summary>
        Public Property Box() As Permanent.CBox
            Get
                Return Me.myBox
            End Get
            Set(ByVal value As Permanent.CBox)
                Me.myBox = value
            End Set
        End Property

        ''' <summary> 
        ''' 本体：ユーザーユーザータイプ作成用紙
        ''' </summary>
        Public Property CustomPaper() As Permanent.CCustomPaper
            Get
                Return Me.myCustomPaper
            End Get
            Set(ByVal value As Permanent.CCustomPaper)
                Me.myCustomPaper = value
            End Set
        End Property

        ''' <summary> 
        ''' ユビキタスプリント設定
        ''' </summary>
        Public Property UbiquitousPrintSetting() As Permanent.CUbiquitousPrintSetting
            Get
                Return myUbiquitousPrintSetting
            End Get
            Set(ByVal Value As Permanent.CUbiquitousPrintSetting)
                myUbiquitousPrintSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Creates a distinct holder by delegating to each sub-object's Copy, without any copying
        ''' logic of its own, so the depth of the result is decided by each sub-type. A Nothing
        ''' member makes the call throw before anything is returned.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting

            ' Constructing the new object first creates 29 default sub-objects through the field
            ' initializers; the lines below replace all of them, so no default ends up in the
            ' result.
            Dim objInfo As New CDevicePermanentSetting
            With objInfo
                ' The target is written through its public setters and the source read through its
                ' getters, so both go through the same accessors any caller uses.
                .PrintSetting = Me.PrintSetting.Copy
                .CopySetting = Me.CopySetting.Copy
                .Scan = Me.Scan.Copy
                .Fax = Me.Fax.Copy()
                .Ifax = Me.Ifax.Copy
                .SystemPermanentSetting = Me.SystemPermanentSetting.Copy()
                .Panel = Me.Panel.Copy()
                .Power = Me.Power.Copy()
                .DateTimeSetting = Me.DateTimeSetting.Copy()
                ' Alert and WeeklyTimer are read from the private fields rather than the
                ' properties; the getters return those fields unchanged, so the outcome is
                ' identical.
                .Alert = myAlert.Copy()
                .WeeklyTimer = myWeeklyTimer.Copy()
                .ImageAdjust = Me.ImageAdjust.Copy
                .PaperFeedTray = Me.PaperFeedTray.Copy
                .CommonPaperHandling = Me.CommonPaperHandling.Copy
                .OperationLevel = Me.OperationLevel.Copy
                .ScannerImageArea = Me.ScannerImageArea.Copy
                .Security = Me.Security.Copy
                .Counter = Me.Counter.Copy
                .Admin = Me.Admin.Copy
                .Tsi = Me.Tsi.Copy
                .WorkingDaySetting = Me.WorkingDaySetting.Copy
                .NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy
                .ReferLicenceSetting = Me.ReferLicenceSetting.Copy
                .AuthDeviceSetting = Me.AuthDeviceSetting.Copy()
                .HeaderFooterInf = Me.HeaderFooterInf.Copy()
                .FileListStamp = Me.FileListStamp.Copy()
                .Box = Me.Box.Copy()
                .CustomPaper = Me.CustomPaper.Copy()
                ' No assignment depends on another, so reordering them only changes which Copy
                ' runs first and, with a Nothing member, where the exception is raised.
                .UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy()
            End With

            ' The returned object is a new CDevicePermanentSetting; any sharing of inner data with
            ' this instance is up to the sub-types' Copy methods.
            Return objInfo

        End Function

        ''' <summary>
        ''' Shadows hides Object.Equals by name rather than overriding it, so this method is used
        ''' only through a CDevicePermanentSetting-typed reference. Anything treating the object as
        ''' Object, such as framework collections, falls back to reference equality.
        ''' </summary>
        Public Shadows Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' Passing Nothing for objInfo throws on the first member access in the With block.
            ' Comparing an instance with itself is not short-circuited, so the member checks still
            ' run.
            With objInfo

                ' This object's member is the receiver and objInfo's member the argument of each
                ' sub-type Equals. A Nothing here throws, while a Nothing in objInfo is handed to
                ' that Equals to deal with.
                If Not Me.PrintSetting.Equals(.PrintSetting) Then
                    Return False
                End If

                ' Any mismatch returns False immediately and skips the rest. For instance, when
                ' PrintSetting already differs, CopySetting and later members are never compared,
                ' so a Nothing among them causes no exception.
                If Not Me.CopySetting.Equals(.CopySetting) Then
                    Return False
                End If

                If Not Me.Scan.Equals(.Scan) Then
                    Return False
                End If

                If Not Me.Fax.Equals(.Fax) Then
                    Return False
                End If

                If Not Me.Ifax.Equals(.Ifax) Then
                    Return False
                End If

                If Not Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) Then
                    Return False
                End If

                If Not Me.Panel.Equals(.Panel) Then
                    Return False
                End If

                If Not Me.Power.Equals(.Power) Then
                    Return False
                End If

                If Not Me.DateTimeSetting.Equals(.DateTimeSetting) Then
                    Return False
                End If

                If Not Me.Alert.Equals(.Alert) Then
                    Return False
                End If

                If Not Me.WeeklyTimer.Equals(.WeeklyTimer) Then
                    Return False
                End If

                If Not Me.ImageAdjust.Equals(.ImageAdjust) Then
                    Return False
                End If

                If Not Me.PaperFeedTray.Equals(.PaperFeedTray) Then
                    Return False
                End If

                If Not Me.CommonPaperHandling.Equals(.CommonPaperHandling) Then
                    Return False
                End If

                If Not Me.OperationLevel.Equals(.OperationLevel) Then
                    Return False
                End If

                If Not Me.ScannerImageArea.Equals(.ScannerImageArea) Then
                    Return False
                End If

                If Not Me.Security.Equals(.Security) Then
                    Return False
                End If

                If Not Me.Counter.Equals(.Counter) Then
                    Return False
                End If

                If Not Me.Admin.Equals(.Admin) Then
                    Return False
                End If

                If Not Me.Tsi.Equals(.Tsi) Then
                    Return False
                End If

                If Not Me.WorkingDaySetting.Equals(.WorkingDaySetting) Then
                    Return False
                End If

                If Not Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then
                    Return False
                End If
                ' These checks follow the member order of the assignments in Copy, so the two
                ' lists can be checked against each other line by line when members change.
                If Not Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) Then
                    Return False
                End If

                If Not Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) Then
                    Return False
                End If

                If Not Me.HeaderFooterInf.Equals(.HeaderFooterInf) Then
                    Return False
                End If

                If Not Me.FileListStamp.Equals(.FileListStamp) Then
                    Return False
                End If

                If Not Me.Box.Equals(.Box) Then
                    Return False
                End If

                If Not Me.CustomPaper.Equals(.CustomPaper) Then
                    Return False
                End If

                ' This is the final one of the 29 checks; every field declared above is covered by
                ' both Equals and Copy.
                If Not Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) Then
                    Return False
                End If

            End With

            ' Only reached if all 29 sub-object comparisons returned True. A Copy compared with
            ' its source is therefore equal only when each sub-type's Copy yields a value its own
            ' Equals accepts.
            Return True

        End Function

    End Class


End Namespace
