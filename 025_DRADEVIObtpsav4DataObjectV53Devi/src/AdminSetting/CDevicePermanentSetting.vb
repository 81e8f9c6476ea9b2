' Holds two aggregate setting models made of separately typed sub-setting objects: one for
' permanent device settings and one for connection interface settings. Each class keeps its
' sub-objects in fields that start as fresh instances and exposes them through plain get/set
' properties. Copy builds a duplicate by asking every sub-object for its own Copy. Equals walks
' the same members in declaration order and stops at the first sub-object that reports a
' difference. No call order is required, but Copy and Equals call methods on every sub-object, so
' each property must hold an instance when they run.
Namespace AdminSetting


    ''' <summary>
    ''' Groups 28 sub-setting objects into one model. Adding a member means changing four places,
    ''' kept in matching order: the field, its property, the Copy block and the Equals chain. A
    ''' member left out of Copy keeps the default instance from its field initializer in the
    ''' duplicate. A member left out of Equals is ignored when comparing.
    ''' </summary>
    Public Class CDevicePermanentSetting
        ''' <summary>
        ''' Every field is created eagerly, so a newly constructed object already has a usable
        ''' default for each of the 28 members; in Copy these defaults are built and then replaced
        ''' straight away.
        ''' </summary>
        Private myPrintSetting As Permanent.CPrintSetting = New Permanent.CPrintSetting()
        Private myCopySetting As Permanent.CCopySetting = New Permanent.CCopySetting()
        Private myScan As Permanent.CScan = New Permanent.CScan()
        Private myFax As Permanent.CPermanentFax = New Permanent.CPermanentFax()
        Private myIfax As Permanent.CPermanentIfax = New Permanent.CPermanentIfax()
        Private mySystemPermanentSetting As Permanent.CSystemPermanentSetting = New Permanent.CSystemPermanentSetting()
        Private myPanel As Permanent.CPanel = New Permanent.CPanel()
        Private myPower As Permanent.CPower = New Permanent.CPower()
        Private myDateTimeSetting As Permanent.CDateTimeSetting = New Permanent.CDateTimeSetting()
        Private myAlert As Permanent.CAlert = New Permanent.CAlert()
        Private myWeeklyTimer As Permanent.CWeeklyTimer = New Permanent.CWeeklyTimer()
        Private myImageAdjust As Permanent.CPermanentImageAdjust = New Permanent.CPermanentImageAdjust()
        Private myPaperFeedTray As Permanent.CPaperFeedTray = New Permanent.CPaperFeedTray()
        Private myCommonPaperHandling As Permanent.CCommonPaperHandling = New Permanent.CCommonPaperHandling()
        Private myOperationLevel As Permanent.COperationLevel = New Permanent.COperationLevel()
        Private myScannerImageArea As Permanent.CScannerImageArea = New Permanent.CScannerImageArea()
        Private mySecurity As Permanent.CSecurity = New Permanent.CSecurity()
        Private myCounter As Permanent.CCounter = New Permanent.CCounter()
        Private myAdmin As Permanent.CAdmin = New Permanent.CAdmin()
        Private myTsi As Permanent.CTsi = New Permanent.CTsi()
        Private myWorkingDaySetting As Permanent.CWorkingDaySetting = New Permanent.CWorkingDaySetting()
        Private myNetworkFaxPermanentInf As Permanent.CNetworkFaxPermanentInf = New Permanent.CNetworkFaxPermanentInf()
        Private myReferLicenceSetting As Permanent.CReferLicenceSetting = New Permanent.CReferLicenceSetting()
        Private myAuthDeviceSetting As Permanent.CAuthDeviceSetting = New Permanent.CAuthDeviceSetting()

        Private myHeaderFooterInf As Permanent.CHeaderFooterInf = New Permanent.CHeaderFooterInf()

        Private myFileListStamp As Permanent.CFileListStamp = New Permanent.CFileListStamp()

        Private myBox As Permanent.CBox = New Permanent.CBox()
        Private myCustomPaper As Permanent.CCustomPaper = New Permanent.CCustomPaper()


        ''' <summary>
        ''' Getters and setters only read and write the field, with no validation or copying, so two
        ''' settings objects are kept independent only by Copy.
        ''' </summary>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal Value As Permanent.CPrintSetting)
                myPrintSetting = Value
            End Set
        End Property
        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal Value As Permanent.CCopySetting)
                myCopySetting = Value
            End Set
        End Property

        Public Property Scan() As Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal Value As Permanent.CScan)
                myScan = Value
            End Set
        End Property

        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal Value As Permanent.CPermanentFax)
                myFax = Value
            End Set
        End Property


        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal Value As Permanent.CPermanentIfax)
                myIfax = Value
            End Set
        End Property

        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal Value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = Value
            End Set
        End Property


        Public Property Panel() As Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal Value As Permanent.CPanel)
                myPanel = Value
            End Set
        End Property

        Public Property Power() As Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal Value As Permanent.CPower)
                myPower = Value
            End Set
        End Property

        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal Value As Permanent.CDateTimeSetting)
                myDateTimeSetting = Value
            End Set
        End Property

        Public Property Alert() As Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal Value As Permanent.CAlert)
                myAlert = Value
            End Set
        End Property

        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal Value As Permanent.CWeeklyTimer)
                myWeeklyTimer = Value
            End Set
        End Property

        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal Value As Permanent.CPermanentImageAdjust)
                myImageAdjust = Value
            End Set
        End Property

        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get

            Set(ByVal Value As Permanent.CPaperFeedTray)
                myPaperFeedTray = Value
            End Set
        End Property

        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get

            Set(ByVal Value As Permanent.CCommonPaperHandling)
                myCommonPaperHandling = Value
            End Set
        End Property

        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get

            Set(ByVal Value As Permanent.COperationLevel)
                myOperationLevel = Value
            End Set
        End Property

        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get

            Set(ByVal Value As Permanent.CScannerImageArea)
                myScannerImageArea = Value
            End Set
        End Property

        Public Property Security() As Permanent.CSecurity
            Get
                Return mySecurity
            End Get

            Set(ByVal Value As Permanent.CSecurity)
                mySecurity = Value
            End Set
        End Property


        Public Property Counter() As Permanent.CCounter
            Get
                Return myCounter
            End Get

            Set(ByVal Value As Permanent.CCounter)
                myCounter = Value
            End Set
        End Property

        Public Property Admin() As Permanent.CAdmin
            Get
                Return myAdmin
            End Get

            Set(ByVal Value As Permanent.CAdmin)
                myAdmin = Value
            End Set
        End Property

        Public Property Tsi() As Permanent.CTsi
            Get
                Return myTsi
            End Get

            Set(ByVal Value As Permanent.CTsi)
                myTsi = Value
            End Set
        End Property

        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get

            Set(ByVal Value As Permanent.CWorkingDaySetting)
                myWorkingDaySetting = Value
            End Set
        End Property

        ''' <summary>NetworkFaxPermanent情報</summary>
        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get

            Set(ByVal Value As Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = Value
            End Set
        End Property

        Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get

            Set(ByVal Value As Permanent.CReferLicenceSetting)
                myReferLicenceSetting = Value
            End Set
        End Property

        Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get

            Set(ByVal Value As Permanent.CAuthDeviceSetting)
                myAuthDeviceSetting = Value
            End Set
        End Property

        Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get

            Set(ByVal Value As Permanent.CHeaderFooterInf)
                myHeaderFooterInf = Value

            End Set
        End Property
        ''' <summary>ファイルリストのタイトルに印字する日付時刻を設定する情報</summary>
        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return myFileListStamp
            End Get

            Set(ByVal Value As Permanent.CFileListStamp)
                myFileListStamp = Value

            End Set
        End Property

        ''' <summary>BOX間の移動情報</summary>
        Public Property Box() As Permanent.CBox
            Get
                Return myBox
            End Get

            Set(ByVal Value As Permanent.CBox)
                myBox = Value
            End Set
        End Property

        ''' <summary>カスタムサイズの入力エリアとイメージエリア</summary>
        Public Property CustomPaper() As Permanent.CCustomPaper
            Get
                Return myCustomPaper
            End Get

            Set(ByVal Value As Permanent.CCustomPaper)
                myCustomPaper = Value
            End Set
        End Property


        ''' <summary>
        ''' Builds a duplicate by assigning each sub-object's own Copy result to a new instance; how
        ''' deep the duplicate goes is decided by those Copy methods, not here. For example, after x
        ''' = s.Copy(), setting x.Fax = other replaces only the Fax held by x, and s.Fax still holds
        ''' what it held before.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' The constructor already fills every field with a default sub-object; each assignment
            ' below replaces one of them, so that constructor work is discarded for all 28
            ' members.
            Dim mySrc As CDevicePermanentSetting = New CDevicePermanentSetting

            With mySrc
                ' The order of these assignments does not matter, since each one reads only its
                ' own member of Me and writes only the same member of the duplicate.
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
                .FileListStamp = Me.FileListStamp.Copy()
                .Box = Me.Box.Copy()
                ' Last of the 28 members; this list has to stay in step with the fields and with
                ' the Equals chain below.
                .CustomPaper = Me.CustomPaper.Copy()
            End With


            ' Nothing in this class keeps a reference to the returned object, so the caller alone
            ' holds it.
            Return mySrc
        End Function

        ''' <summary>
        ''' Compares member by member through each sub-object's Equals, resolved at compile time to
        ''' whichever overload that sub-type offers. Because this is an Overloads with a typed
        ''' parameter, it is chosen only when the argument's static type is CDevicePermanentSetting;
        ''' a call made through Object uses the inherited Object.Equals instead. Passing Nothing
        ''' throws NullReferenceException at the first member access inside the With block rather
        ''' than returning False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            With objInfo
                ' Example: if two settings differ only in Fax, the PrintSetting, CopySetting and
                ' Scan checks pass, the Fax check returns False, and the 24 members after Fax are
                ' never compared.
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

                ' BOX間の移動情報
                If Not Me.Box.Equals(.Box) Then
                    ' A difference in the Box sub-object alone is enough to make the whole
                    ' settings object unequal, the same as for every other member.
                    Return False
                End If

                ' CustomPaper is checked last, so a difference found only here is reached after
                ' all 27 earlier comparisons have passed.
                If Not Me.CustomPaper.Equals(.CustomPaper) Then
                    Return False
                End If

            End With

            ' Reached only when all 28 sub-object comparisons passed. Each comparison puts Me's
            ' sub-object on the left, so swapping the operands gives the same answer only if each
            ' sub-type's Equals is symmetric.
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Follows the same pattern as CDevicePermanentSetting over six interface sub-settings: eagerly
    ''' created fields, plain properties, a member-by-member Copy and an Equals that stops early. A
    ''' new interface type needs its field, property, Copy line and Equals check added together.
    ''' </summary>
    Public Class CInterfaceSetting
        ''' <summary>
        ''' Created at construction, so even an interface kind a device does not use still has a
        ''' default object that Copy and Equals can call.
        ''' </summary>
        Private myParallel As InterfaceSetting.CParallel = New InterfaceSetting.CParallel()
        Private myUSB As InterfaceSetting.CUSB = New InterfaceSetting.CUSB()
        Private myIEEE1394 As InterfaceSetting.CIEEE1394 = New InterfaceSetting.CIEEE1394()
        Private myEthernet As InterfaceSetting.CEthernet = New InterfaceSetting.CEthernet()
        Private myTokenRing As InterfaceSetting.CTokenRing = New InterfaceSetting.CTokenRing()
        Private myWireless As InterfaceSetting.CWireless = New InterfaceSetting.CWireless()

        ''' <summary>
        ''' As in the class above, these only read and write the field; two CInterfaceSetting
        ''' objects are kept independent only by Copy.
        ''' </summary>
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal Value As InterfaceSetting.CParallel)
                myParallel = Value
            End Set
        End Property

        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal Value As InterfaceSetting.CUSB)
                myUSB = Value
            End Set
        End Property

        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal Value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = Value
            End Set
        End Property

        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal Value As InterfaceSetting.CEthernet)
                myEthernet = Value
            End Set
        End Property

        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal Value As InterfaceSetting.CTokenRing)
                myTokenRing = Value
            End Set
        End Property

        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal Value As InterfaceSetting.CWireless)
                myWireless = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns a new CInterfaceSetting whose six members are the results of each sub-object's
        ''' Copy; the six default instances created by the constructor are replaced one by one.
        ''' </summary>
        Public Function Copy() As CInterfaceSetting
            Dim mySrc As CInterfaceSetting = New CInterfaceSetting()

            With mySrc
                ' Each line reads one member of Me and writes the same member of the duplicate, so
                ' the order is free. Dropping a line would leave that member at its fresh default
                ' in the copy, not at the source's value.
                .Parallel = Me.Parallel.Copy()
                .USB = Me.USB.Copy()
                .IEEE1394 = Me.IEEE1394.Copy()
                .Ethernet = Me.Ethernet.Copy()
                .TokenRing = Me.TokenRing.Copy()
                .Wireless = Me.Wireless.Copy()
            End With

            Return mySrc
        End Function

        ''' <summary>
        ''' This is Overloads rather than Overrides of Object.Equals, so it applies only when the
        ''' argument is statically typed as CInterfaceSetting. A Nothing argument throws at the
        ''' first member access inside the With block.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                ' Returns False at the first interface that differs; for example, if only Wireless
                ' differs, all five earlier checks run and pass before the Wireless check fails.
                If Not Me.Parallel.Equals(.Parallel) Then
                    Return False
                End If
                If Not Me.USB.Equals(.USB) Then
                    Return False
                End If
                If Not Me.IEEE1394.Equals(.IEEE1394) Then
                    Return False
                End If
                If Not Me.Ethernet.Equals(.Ethernet) Then
                    Return False
                End If
                If Not Me.TokenRing.Equals(.TokenRing) Then
                    Return False
                End If
                If Not Me.Wireless.Equals(.Wireless) Then
                    Return False
                End If
            End With

            ' Reached only when all six interface sub-objects compared equal.
            Return True
        End Function
    End Class

End Namespace
