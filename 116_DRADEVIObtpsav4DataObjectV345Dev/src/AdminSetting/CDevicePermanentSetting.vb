' Gathers the device's permanent settings into one object made of 26 parts, each a separate
' settings object from the Permanent namespace. New gives every part a fresh instance, so a newly
' built object has no empty part before any property is set. Copy builds a new instance and
' replaces each of its parts with the result of that part's own Copy, so how far the copy reaches
' depends on those part classes. Equals walks the same parts in the same order and returns False
' at the first part whose own Equals reports a difference. The fields, New, Copy and Equals must
' all name the same parts for these three steps to stay consistent.
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting
    ''' <summary>装置の基本設定を保持します。</summary>
    ''' <remarks>計数機能も保持します。</remarks>
    Public Class CDevicePermanentSetting
        ''' <summary>
        ''' Each backing field below starts as the instance New creates for it and is then replaced
        ''' only through its setter. No setter checks the value it receives.
        ''' </summary>
        Private myPrintSetting As Permanent.CPrintSetting
        ''' <summary>印刷設定を保持します。</summary>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal value As Permanent.CPrintSetting)
                ' A setter accepts Nothing, but Copy and Equals call members on every part without
                ' a null check. A part set to Nothing therefore makes either method throw
                ' NullReferenceException when it reaches that part.
                myPrintSetting = value
            End Set
        End Property

        Private myCopySetting As Permanent.CCopySetting
        ''' <summary>コピー設定を保持します。</summary>
        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal value As Permanent.CCopySetting)
                myCopySetting = value
            End Set
        End Property

        Private myScan As Permanent.CScan
        ''' <summary>スキャン設定を保持します。</summary>
        Public Property Scan() As Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal value As Permanent.CScan)
                myScan = value
            End Set
        End Property

        Private myFax As Permanent.CPermanentFax
        ''' <summary>ファクス設定を保持します。</summary>
        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal value As Permanent.CPermanentFax)
                myFax = value
            End Set
        End Property

        Private myIfax As Permanent.CPermanentIfax
        ''' <summary>Ifax設定を保持します。</summary>
        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal value As Permanent.CPermanentIfax)
                myIfax = value
            End Set
        End Property

        Private mySystemPermanentSetting As Permanent.CSystemPermanentSetting
        ''' <summary>システム設定を保持します。</summary>
        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = value
            End Set
        End Property

        Private myPanel As Permanent.CPanel
        ''' <summary>パネル設定を保持します。</summary>
        Public Property Panel() As Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal value As Permanent.CPanel)
                myPanel = value
            End Set
        End Property

        Private myPower As Permanent.CPower
        ''' <summary>パワー設定を保持します。</summary>
        Public Property Power() As Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal value As Permanent.CPower)
                myPower = value
            End Set
        End Property

        Private myDateTimeSetting As Permanent.CDateTimeSetting
        ''' <summary>日時設定を保持します。</summary>
        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal value As Permanent.CDateTimeSetting)
                myDateTimeSetting = value
            End Set
        End Property

        Private myAlert As Permanent.CAlert
        ''' <summary>警報設定を保持します。</summary>
        Public Property Alert() As Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal value As Permanent.CAlert)
                myAlert = value
            End Set
        End Property

        Private myWeeklyTimer As Permanent.CWeeklyTimer
        ''' <summary>週間タイマー設定を保持します。</summary>
        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal value As Permanent.CWeeklyTimer)
                myWeeklyTimer = value
            End Set
        End Property

        Private myImageAdjust As Permanent.CPermanentImageAdjust
        ''' <summary>画質設定を保持します。</summary>
        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal value As Permanent.CPermanentImageAdjust)
                myImageAdjust = value
            End Set
        End Property

        Private myPaperFeedTray As Permanent.CPaperFeedTray
        ''' <summary>給紙トレイ設定を保持します。</summary>
        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal value As Permanent.CPaperFeedTray)
                myPaperFeedTray = value
            End Set
        End Property

        Private myCommonPaperHandling As Permanent.CCommonPaperHandling
        ''' <summary>用紙共通設定を保持します。</summary>
        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal value As Permanent.CCommonPaperHandling)
                myCommonPaperHandling = value
            End Set
        End Property

        Private myOperationLevel As Permanent.COperationLevel
        ''' <summary>操作レベル設定を保持します。</summary>
        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal value As Permanent.COperationLevel)
                myOperationLevel = value
            End Set
        End Property

        Private myScannerImageArea As Permanent.CScannerImageArea
        ''' <summary>スキャン可能領域を保持します。</summary>
        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal value As Permanent.CScannerImageArea)
                myScannerImageArea = value
            End Set
        End Property

        Private mySecurity As Permanent.CSecurity
        ''' <summary>セキュリティー設定を保持します。</summary>
        Public Property Security() As Permanent.CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal value As Permanent.CSecurity)
                mySecurity = value
            End Set
        End Property

        Private myCounter As Permanent.CCounter
        ''' <summary>カウンター設定を保持します。</summary>
        ''' <remarks>計数機能です。</remarks>
        Public Property Counter() As Permanent.CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal value As Permanent.CCounter)
                myCounter = value
            End Set
        End Property

        Private myAdmin As Permanent.CAdmin
        ''' <summary>管理者設定を保持します。</summary>
        Public Property Admin() As Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal value As Permanent.CAdmin)
                myAdmin = value
            End Set
        End Property

        Private myTsi As Permanent.CTsi
        ''' <summary>ＴＳｉの設定を保持します。</summary>
        Public Property Tsi() As Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As Permanent.CTsi)
                myTsi = value
            End Set
        End Property

        Private myWorkingDaySetting As Permanent.CWorkingDaySetting
        ''' <summary>稼働日設定を保持します。</summary>
        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As Permanent.CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
        End Property

        Private myNetworkFaxPermanentInf As Permanent.CNetworkFaxPermanentInf
        ''' <summary>ファクス管理情報の設定を保持します。</summary>
        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set
        End Property

        Private myReferLicenceSetting As Permanent.CReferLicenceSetting
        ''' <summary>ライセンス設定を保持します。</summary>
        Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal value As Permanent.CReferLicenceSetting)
                myReferLicenceSetting = value
            End Set
        End Property

        Private myAuthDeviceSetting As Permanent.CAuthDeviceSetting
        ''' <summary>
        ''' This property has no summary, but it is handled like its neighbours. New creates it,
        ''' Copy copies it between ReferLicenceSetting and HeaderFooterInf, and Equals compares it
        ''' in that same position.
        ''' </summary>
        Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal value As Permanent.CAuthDeviceSetting)
                myAuthDeviceSetting = value
            End Set
        End Property

        Private myHeaderFooterInf As Permanent.CHeaderFooterInf
        ''' <summary>PDFヘッダー／フッダー情報の設定を保持します。</summary>
        Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal value As Permanent.CHeaderFooterInf)
                myHeaderFooterInf = value
            End Set
        End Property

        Private myFileListStamp As Permanent.CFileListStamp
        ''' <summary>ファイルリスト印字の設定を保持します。</summary>
        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal value As Permanent.CFileListStamp)
                myFileListStamp = value
            End Set
        End Property

        ''' <summary>デフォルトコンストラクタ</summary>
        Public Sub New()
            ' Creating every part here means a default-constructed instance can go straight into
            ' Copy or Equals. That covers the target object inside Copy, which no caller has
            ' filled yet.
            myPrintSetting = New Permanent.CPrintSetting()
            myCopySetting = New Permanent.CCopySetting()
            myScan = New Permanent.CScan()
            myFax = New Permanent.CPermanentFax()
            myIfax = New Permanent.CPermanentIfax()
            mySystemPermanentSetting = New Permanent.CSystemPermanentSetting()
            myPanel = New Permanent.CPanel()
            myPower = New Permanent.CPower()
            myDateTimeSetting = New Permanent.CDateTimeSetting()
            myAlert = New Permanent.CAlert()
            myWeeklyTimer = New Permanent.CWeeklyTimer()
            myImageAdjust = New Permanent.CPermanentImageAdjust()
            myPaperFeedTray = New Permanent.CPaperFeedTray()
            myCommonPaperHandling = New Permanent.CCommonPaperHandling()
            myOperationLevel = New Permanent.COperationLevel()
            myScannerImageArea = New Permanent.CScannerImageArea()
            mySecurity = New Permanent.CSecurity()
            myCounter = New Permanent.CCounter()
            myAdmin = New Permanent.CAdmin()
            myTsi = New Permanent.CTsi()
            myWorkingDaySetting = New Permanent.CWorkingDaySetting()
            myNetworkFaxPermanentInf = New Permanent.CNetworkFaxPermanentInf()
            myReferLicenceSetting = New Permanent.CReferLicenceSetting()
            myAuthDeviceSetting = New Permanent.CAuthDeviceSetting()
            myHeaderFooterInf = New Permanent.CHeaderFooterInf()
            ' A part added to the class needs a line here as well. Otherwise its field stays
            ' Nothing, and Copy or Equals on a fresh instance throws at that part.
            myFileListStamp = New Permanent.CFileListStamp()
        End Sub
        ''' <summary>コピーを作成します。</summary>
        ''' <returns>作成したコピー</returns>
        Public Function Copy() As CDevicePermanentSetting
            ' 値渡しを行う変数の定義
            Dim objInfo As New CDevicePermanentSetting

            ' Inside this block a leading dot refers to the new object objInfo and Me refers to
            ' the source. Every line therefore reads a part from the source, copies it and stores
            ' it in the target. objInfo is a separate instance, so these assignments never change
            ' the source.
            With objInfo
                ' 各設定内容のコピーを行う
                .PrintSetting = Me.PrintSetting.Copy()
                .CopySetting = Me.CopySetting.Copy()
                .Scan = Me.Scan.Copy()
                .Fax = Me.Fax.Copy()
                .Ifax = Me.Ifax.Copy()
                .SystemPermanentSetting = Me.SystemPermanentSetting.Copy()
                .Panel = Me.Panel.Copy()
                .Power = Me.Power.Copy()
                .DateTimeSetting = Me.DateTimeSetting.Copy()
                .Alert = Me.Alert.Copy()
                .WeeklyTimer = Me.WeeklyTimer.Copy()
                .ImageAdjust = Me.ImageAdjust.Copy()
                .PaperFeedTray = Me.PaperFeedTray.Copy()
                .CommonPaperHandling = Me.CommonPaperHandling.Copy()
                .OperationLevel = Me.OperationLevel.Copy()
                .ScannerImageArea = Me.ScannerImageArea.Copy()
                .Security = Me.Security.Copy()
                .Counter = Me.Counter.Copy()
                .Admin = Me.Admin.Copy()
                .Tsi = Me.Tsi.Copy()
                .WorkingDaySetting = Me.WorkingDaySetting.Copy()
                .NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy()
                .ReferLicenceSetting = Me.ReferLicenceSetting.Copy()
                .AuthDeviceSetting = Me.AuthDeviceSetting.Copy()
                .HeaderFooterInf = Me.HeaderFooterInf.Copy()
                ' A part left out of this list would keep the default instance New gave it. The
                ' copy could then differ from the source in that part, and Equals between the two
                ' could return False.
                .FileListStamp = Me.FileListStamp.Copy()
            End With

            ' objInfo is already a CDevicePermanentSetting, so the CType cast returns it
            ' unchanged.
            Return CType(objInfo, CDevicePermanentSetting)
        End Function
        ''' <summary>すべての内容が同一であるかどうかを判定します。</summary>
        ''' <param name="objInfo"></param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' objInfo must not be Nothing, because the first read through this With block
            ' (.PrintSetting) would then throw NullReferenceException. Every part of Me must
            ' likewise be set.
            With objInfo
                ' Parts are compared in the order they are declared, and the chain stops at the
                ' first difference. For example, if PrintSetting and CopySetting match but Scan
                ' differs, three part comparisons run and False is returned. Fax through
                ' FileListStamp are then never compared.
                If Not Me.PrintSetting.Equals(.PrintSetting) Then
                    Return False
                ElseIf Not Me.CopySetting.Equals(.CopySetting) Then
                    Return False
                ElseIf Not Me.Scan.Equals(.Scan) Then
                    Return False
                ElseIf Not Me.Fax.Equals(.Fax) Then
                    Return False
                ElseIf Not Me.Ifax.Equals(.Ifax) Then
                    Return False
                ElseIf Not Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) Then
                    Return False
                ElseIf Not Me.Panel.Equals(.Panel) Then
                    Return False
                ElseIf Not Me.Power.Equals(.Power) Then
                    Return False
                ElseIf Not Me.DateTimeSetting.Equals(.DateTimeSetting) Then
                    Return False
                ElseIf Not Me.Alert.Equals(.Alert) Then
                    Return False
                ElseIf Not Me.WeeklyTimer.Equals(.WeeklyTimer) Then
                    Return False
                ElseIf Not Me.ImageAdjust.Equals(.ImageAdjust) Then
                    Return False
                ElseIf Not Me.PaperFeedTray.Equals(.PaperFeedTray) Then
                    Return False
                ElseIf Not Me.CommonPaperHandling.Equals(.CommonPaperHandling) Then
                    Return False
                ElseIf Not Me.OperationLevel.Equals(.OperationLevel) Then
                    Return False
                ElseIf Not Me.ScannerImageArea.Equals(.ScannerImageArea) Then
                    Return False
                ElseIf Not Me.Security.Equals(.Security) Then
                    Return False
                ElseIf Not Me.Counter.Equals(.Counter) Then
                    Return False
                ElseIf Not Me.Admin.Equals(.Admin) Then
                    Return False
                ElseIf Not Me.Tsi.Equals(.Tsi) Then
                    Return False
                ElseIf Not Me.WorkingDaySetting.Equals(.WorkingDaySetting) Then
                    Return False
                ElseIf Not Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then
                    Return False
                ElseIf Not Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) Then
                    Return False
                ElseIf Not Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) Then
                    Return False
                ElseIf Not Me.HeaderFooterInf.Equals(.HeaderFooterInf) Then
                    Return False
                ElseIf Not Me.FileListStamp.Equals(.FileListStamp) Then
                    Return False
                End If
            End With

            ' Reached only after each part's Equals has returned True. How strict the overall
            ' result is depends on how each part class defines its own Equals.
            Return True
        End Function
    End Class
End Namespace
