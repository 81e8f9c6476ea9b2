' Groups the device's permanent admin settings into one object, with one component object per
' area, from printing, copying, scanning and fax through power, security and counters to boxes.
' The constructor fills every component with a fresh default instance, so a new object can be
' copied or compared at once. Copy builds a new object and swaps each of its default components
' for that component's own Copy result. Equals walks the same components in the same order and
' stops at the first one whose own Equals reports a difference. A component added to the field
' list must also be added to the constructor, Copy and Equals, or copies keep its default and
' comparisons ignore it.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Namespace AdminSetting
    ''' <summary>
    ''' Holds only component objects and no settings values of its own, so all of its behaviour is
    ''' building, copying and comparing those components.
    ''' </summary>
    Public Class CDevicePermanentSetting


        ''' <summary>
        ''' Each backing field gets a default instance from the constructor and keeps it until a
        ''' caller replaces it through its property, so Copy and Equals find an object in every slot
        ''' of a newly built instance.
        ''' </summary>
        Private myPrintSetting As CPrintSetting
        Public Property PrintSetting() As CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal value As CPrintSetting)
                ' The setter stores whatever it is given without any check, while Copy and Equals
                ' call methods on every component directly, so each property must still hold an
                ' instance whenever either of them runs.
                myPrintSetting = value
            End Set
        End Property
        Private myCopySetting As CCopySetting
        Public Property CopySetting() As CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal value As CCopySetting)
                myCopySetting = value
            End Set
        End Property
        Private myScan As CScan
        Public Property Scan() As CScan
            Get
                Return myScan
            End Get
            Set(ByVal value As CScan)
                myScan = value
            End Set
        End Property
        Private myFax As CPermanentFax
        Public Property Fax() As CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal value As CPermanentFax)
                myFax = value
            End Set
        End Property
        Private myIfax As CPermanentIfax
        Public Property Ifax() As CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal value As CPermanentIfax)
                myIfax = value
            End Set
        End Property
        ''' <summary>
        ''' Components appear in the same order in the field list, the constructor, Copy and Equals,
        ''' and Equals compares them in that order, so a component's position decides how many
        ''' comparisons run before a difference in it is found.
        ''' </summary>
        Private mySystemPermanentSetting As CSystemPermanentSetting
        Public Property SystemPermanentSetting() As CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal value As CSystemPermanentSetting)
                mySystemPermanentSetting = value
            End Set
        End Property
        Private myPanel As CPanel
        Public Property Panel() As CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal value As CPanel)
                myPanel = value
            End Set
        End Property
        Private myPower As CPower
        Public Property Power() As CPower
            Get
                Return myPower
            End Get
            Set(ByVal value As CPower)
                myPower = value
            End Set
        End Property
        Private myDateTimeSetting As CDateTimeSetting
        Public Property DateTimeSetting() As CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal value As CDateTimeSetting)
                myDateTimeSetting = value
            End Set
        End Property
        Private myAlert As CAlert
        Public Property Alert() As CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal value As CAlert)
                myAlert = value
            End Set
        End Property
        Private myWeeklyTimer As CWeeklyTimer
        Public Property WeeklyTimer() As CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal value As CWeeklyTimer)
                myWeeklyTimer = value
            End Set
        End Property
        Private myImageAdjust As CPermanentImageAdjust
        Public Property ImageAdjust() As CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal value As CPermanentImageAdjust)
                myImageAdjust = value
            End Set
        End Property
        Private myPaperFeedTray As CPaperFeedTray
        Public Property PaperFeedTray() As CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal value As CPaperFeedTray)
                myPaperFeedTray = value
            End Set
        End Property
        Private myCommonPaperHandling As CCommonPaperHandling
        Public Property CommonPaperHandling() As CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal value As CCommonPaperHandling)
                myCommonPaperHandling = value
            End Set
        End Property
        Private myOperationLevel As COperationLevel
        Public Property OperationLevel() As COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal value As COperationLevel)
                myOperationLevel = value
            End Set
        End Property
        Private myScannerImageArea As CScannerImageArea
        Public Property ScannerImageArea() As CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal value As CScannerImageArea)
                myScannerImageArea = value
            End Set
        End Property
        Private mySecurity As CSecurity
        Public Property Security() As CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal value As CSecurity)
                mySecurity = value
            End Set
        End Property
        ''' <summary>
        ''' Counter is the 18th component Equals compares: when two objects differ only here, the
        ''' seventeen comparisons before it pass, this one returns False, and the nine components
        ''' after it are never compared.
        ''' </summary>
        Private myCounter As CCounter
        Public Property Counter() As CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal value As CCounter)
                myCounter = value
            End Set
        End Property
        Private myAdmin As CAdmin
        Public Property Admin() As CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal value As CAdmin)
                myAdmin = value
            End Set
        End Property
        Private myTsi As CTsi
        Public Property Tsi() As CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As CTsi)
                myTsi = value
            End Set
        End Property
        Private myWorkingDaySetting As CWorkingDaySetting
        Public Property WorkingDaySetting() As CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
        End Property
        Private myNetworkFaxPermanentInf As CNetworkFaxPermanentInf
        Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set
        End Property
        'v2.3.0.0追加 ライセンス参照
        Private myReferLicenceSetting As CReferLicenceSetting
        Public Property ReferLicenceSetting() As CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal value As CReferLicenceSetting)
                myReferLicenceSetting = value
            End Set
        End Property
        '//2016/12/13 KOBAMO-1924
        Private myAuthDeviceSetting As CAuthDeviceSetting
        Public Property AuthDeviceSetting() As CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal value As CAuthDeviceSetting)
                myAuthDeviceSetting = value
            End Set
        End Property
        '//KOBAMO-1924
        '2017/01/24 KOBAMOV3.0.8000
        Private myHeaderFooterInf As CHeaderFooterInf
        Public Property HeaderFooterInf() As CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal value As CHeaderFooterInf)
                myHeaderFooterInf = value
            End Set
        End Property
        '//KOBAMOV3.0.8000
        '2017/03/09 KOBAMOV3.0.9000
        Private myFileListStamp As CFileListStamp
        Public Property FileListStamp() As CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal value As CFileListStamp)
                myFileListStamp = value
            End Set
        End Property
        '//KOBAMOV3.0.9000

        'v3.1.4000費性改造対応－AuthoWatch延長
        Private myBox As CBox
        ''' <summary>
        ''' Box is the last component in the constructor, Copy and Equals alike, so Equals reaches
        ''' it only after all 26 earlier components have compared equal.
        ''' </summary>
        Public Property Box() As CBox
            Get
                Return myBox
            End Get
            Set(ByVal value As CBox)
                myBox = value
            End Set
        End Property
        'v3.1.4000費性改造対応－AuthoWatch延長

        Public Sub New()

            ' Creating all 27 components here lets a freshly constructed object go straight into
            ' Copy or Equals, both of which call into every component without a Nothing test.
            Me.myPrintSetting = New CPrintSetting
            Me.myCopySetting = New CCopySetting

            Me.myScan = New CScan
            Me.myFax = New CPermanentFax
            Me.myIfax = New CPermanentIfax
            '2009/02/12 Add start ----------------------------------------
            Me.mySystemPermanentSetting = New CSystemPermanentSetting
            Me.myPanel = New CPanel
            Me.myPower = New CPower

            Me.myDateTimeSetting = New CDateTimeSetting
            Me.myAlert = New CAlert
            Me.myWeeklyTimer = New CWeeklyTimer
            Me.myImageAdjust = New CPermanentImageAdjust
            Me.myPaperFeedTray = New CPaperFeedTray
            Me.myCommonPaperHandling = New CCommonPaperHandling

            Me.myOperationLevel = New COperationLevel
            Me.myScannerImageArea = New CScannerImageArea
            Me.mySecurity = New CSecurity
            Me.myCounter = New CCounter
            Me.myAdmin = New CAdmin
            Me.myTsi = New CTsi
            Me.myWorkingDaySetting = New CWorkingDaySetting
            '2009/09/18 v1.6.1.0 NF連携対応　Start　===========
            Me.myNetworkFaxPermanentInf = New CNetworkFaxPermanentInf
            '==================================== 2009/09/18 End

            Me.myReferLicenceSetting = New CReferLicenceSetting
            '//2016/12/13 KOBAMO-1924
            Me.myAuthDeviceSetting = New CAuthDeviceSetting
            '//KOBAMO-1924
            '2017/01/24 KOBAMOV3.0.8000
            Me.myHeaderFooterInf = New CHeaderFooterInf
            '//KOBAMOV3.0.8000
            '2017/03/09 KOBAMOV3.0.9000
            Me.myFileListStamp = New CFileListStamp()
            '//KOBAMOV3.0.9000

            'v3.1.4000費性改造対応－AuthoWatch延長
            Me.myBox = New CBox

        End Sub

        ''' <summary>
        ''' Returns a new object whose components each come from the matching component's own Copy,
        ''' so how independent the result is from this object is decided by those Copy methods, not
        ''' here.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting

            ' The constructor first fills objInfo with default components, and every one of the 27
            ' is then overwritten below, so none of those defaults reach the caller.
            Dim objInfo As New CDevicePermanentSetting
            With objInfo
                ' Each assignment calls Copy on this object's component and stores the result
                ' through the new object's property, so this object's own slots are never
                ' reassigned by Copy.
                .PrintSetting = Me.PrintSetting.Copy
                .CopySetting = Me.CopySetting.Copy
                .Scan = Me.Scan.Copy
                .Fax = Me.Fax.Copy
                .Ifax = Me.Ifax.Copy
                '2009/02/12 Add start ----------------------------------------
                .SystemPermanentSetting = Me.SystemPermanentSetting.Copy
                .Panel = Me.Panel.Copy
                .Power = Me.Power.Copy
                .DateTimeSetting = Me.DateTimeSetting.Copy
                .Alert = Me.Alert.Copy
                .WeeklyTimer = Me.WeeklyTimer.Copy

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
                .AuthDeviceSetting = Me.AuthDeviceSetting.Copy
                '2017/01/24 KOBAMOV3.0.8000
                .HeaderFooterInf = Me.HeaderFooterInf.Copy
                '//KOBAMOV3.0.8000
                '2017/03/09 KOBAMOV3.0.9000
                .FileListStamp = Me.FileListStamp.Copy()
                '//KOBAMOV3.0.9000

                'v3.1.4000費性改造対応－AuthoWatch延長
                'v4.8.5000 パスワード機能改造対応
                .Box = Me.Box.Copy()
                'v4.8.5000 パスワード機能改造対応

            End With

            ' objInfo is a separate object from Me, so later replacing one of its components
            ' through a property leaves the matching slot in this object unchanged.
            Return objInfo

        End Function
        ''' <summary>
        ''' Returns True only when all 27 components report equal through their own Equals. Being
        ''' declared Overloads, it is chosen only when the argument's compile-time type is
        ''' CDevicePermanentSetting; a call through an Object-typed argument binds to Object.Equals,
        ''' which this class does not override, so that call compares references instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' objInfo must not be Nothing: the first check reads .PrintSetting through this With
            ' block, which throws NullReferenceException instead of returning False.
            With objInfo
                ' Each check calls Equals on this object's component with the other object's
                ' matching component, and the first one that fails returns False at once, so the
                ' components after it are not compared at all.
                If Not Me.PrintSetting.Equals(.PrintSetting) Then
                    Return False
                End If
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
                '2009/02/12 Add start ----------------------------------------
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
                '2009/02/12 Add end ------------------------------------------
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
                '2009/09/18 v1.6.1.0 NF連携対応　Start　===========
                If Not Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then
                    Return False
                End If
                '==================================== 2009/09/18 End
                If Not Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) Then
                    Return False
                End If
                If Not Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) Then
                    Return False
                End If
                '2017/01/24 KOBAMOV3.0.8000
                If Not Me.HeaderFooterInf.Equals(.HeaderFooterInf) Then
                    Return False
                End If
                '//KOBAMOV3.0.8000
                '2017/03/09 KOBAMOV3.0.9000
                If Not Me.FileListStamp.Equals(.FileListStamp) Then
                    Return False
                End If
                '//KOBAMOV3.0.9000

                'v3.1.4000費性改造対応－AuthoWatch延長
                'v4.8.5000 パスワード機能改造対応-------------------------------------------------------------start
                If Not Me.Box.Equals(.Box) Then
                    Return False
                End If
                'v4.8.5000 パスワード機能改造対応-------------------------------------------------------------end
            End With

            ' Reached only when none of the 27 checks returned False, so True means every
            ' component's own Equals agreed, by whatever rule each of those methods applies.
            Return True

        End Function

    End Class
End Namespace
