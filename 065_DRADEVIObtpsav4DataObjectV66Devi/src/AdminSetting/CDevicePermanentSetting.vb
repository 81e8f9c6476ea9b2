' Holds a device's permanent settings as 29 separately typed parts from the Permanent namespace.
' Each part is created with New when the object is built, so a fresh instance never starts with an
' empty part. Each property hands out and replaces the live part object without copying or
' checking it. Copy builds a second instance by asking every part for its own Copy. Equals walks
' the same 29 parts in the same order and stops at the first part whose own Equals reports a
' difference, so both methods need every part to be non-Nothing, which holds unless a caller
' assigns Nothing through a setter.
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Namespace AdminSetting
#Region "DevicePermanentSetting"

    ''' <summary>
    ''' DevicePermanentSetting Class
    ''' </summary>
    Public Class CDevicePermanentSetting

#Region "Private Field"
        ''' <summary>Print Setting</summary>
        Private myPrintSetting As New Permanent.CPrintSetting
        ''' <summary>Copy Setting</summary>
        Private myCopySetting As New Permanent.CCopySetting
        ''' <summary>Scan</summary>
        Private myScan As New Permanent.CScan
        ''' <summary>Permanent Fax</summary>
        Private myFax As New Permanent.CPermanentFax
        ''' <summary>Permanent Ifax</summary>
        Private myIfax As New Permanent.CPermanentIfax
        ''' <summary>System Permanent Setting</summary>
        Private mySystemPermanentSetting As New Permanent.CSystemPermanentSetting
        ''' <summary>Panel</summary>
        Private myPanel As New Permanent.CPanel
        ''' <summary>Power</summary>
        Private myPower As New Permanent.CPower
        ''' <summary>DateTime Setting</summary>
        Private myDateTimeSetting As New Permanent.CDateTimeSetting
        ''' <summary>Alert</summary>
        Private myAlert As New Permanent.CAlert
        ''' <summary>Weelky Timer</summary>
        Private myWeeklyTimer As New Permanent.CWeeklyTimer
        ''' <summary>Permanent Image Adjust</summary>
        Private myImageAdjust As New Permanent.CPermanentImageAdjust
        ''' <summary>Paper Feed Tray</summary>
        Private myPaperFeedTray As New Permanent.CPaperFeedTray
        ''' <summary>Common  Paper Handling</summary>
        Private myCommonPaperHandling As New Permanent.CCommonPaperHandling
        ''' <summary>Operation Level</summary>
        Private myOperationLevel As New Permanent.COperationLevel
        ''' <summary>Scanner Image Area</summary>
        Private myScannerImageArea As New Permanent.CScannerImageArea
        ''' <summary>Security</summary>
        Private mySecurity As New Permanent.CSecurity
        ''' <summary>Counter</summary>
        Private myCounter As New Permanent.CCounter
        ''' <summary>Admin</summary>
        Private myAdmin As New Permanent.CAdmin
        ''' <summary>Tsi</summary>
        Private myTsi As New Permanent.CTsi
        ''' <summary>Working Day Setting</summary>
        Private myWorkingDaySetting As New Permanent.CWorkingDaySetting
        ''' <summary>Network Fax Permanent Infomation</summary>
        Private myNetworkFaxPermanentInf As New Permanent.CNetworkFaxPermanentInf
        ''' <summary>Refer License Setting</summary>
        Private myReferLicenceSetting As New Permanent.CReferLicenceSetting
        ''' <summary>AuthDevice Setting</summary>
        Private myAuthDeviceSetting As New Permanent.CAuthDeviceSetting
        ''' <summary>Header Footer Information</summary>
        Private myHeaderFooterInf As New Permanent.CHeaderFooterInf
        ''' <summary>File List Stamp</summary>
        Private myFileListStamp As New Permanent.CFileListStamp
        ''' <summary>Box</summary>
        Private myBox As New Permanent.CBox
        ''' <summary>
        ''' Custom paper part, created by its initializer like every other field here, so a new
        ''' instance holds a default part rather than Nothing and the getter, Copy and Equals can
        ''' dereference it at once.
        ''' </summary>
        Private myCustomPaper As New Permanent.CCustomPaper
        ''' <summary>UbiquitousPrint Setting</summary>
        Private myUbiquitousPrintSetting As New Permanent.CUbiquitousPrintSetting
#End Region

#Region "Public Property"

        ''' <summary>
        '''  Print Setting
        ''' </summary>
        ''' <value><Print Setting Object/value>
        ''' <returns>Print Setting Object</returns>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                ' Returns the stored part itself, not a copy: changing the returned object changes
                ' this setting in place, and the same holds for every getter in this class.
                Return myPrintSetting
            End Get
            Set(ByVal value As Permanent.CPrintSetting)
                ' Stores the caller's object as is, with no Nothing check and no copy; a Nothing
                ' stored here makes Copy and Equals throw NullReferenceException as soon as they
                ' reach PrintSetting.
                myPrintSetting = value
            End Set
        End Property

        ''' <summary>
        '''  Copy Setting
        ''' </summary>
        ''' <value><Copy Setting Object/value>
        ''' <returns>Copy Setting Object</returns>
        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal value As Permanent.CCopySetting)
                ' Because only the reference is kept, the caller and this instance share the part
                ' afterwards; a caller that goes on editing its own object should pass a Copy() of
                ' it instead.
                myCopySetting = value
            End Set
        End Property

        ''' <summary>
        '''  Scan
        ''' </summary>
        ''' <value><Scan Object/value>
        ''' <returns>Scan Object</returns>
        Public Property Scan() As Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal value As Permanent.CScan)
                ' Scan is the third part both copied and compared, directly after CopySetting;
                ' Copy and Equals list the parts in the same order, which makes it easy to check
                ' that a part added to one is added to the other.
                myScan = value
            End Set
        End Property

        ''' <summary>
        '''   Permanent Fax
        ''' </summary>
        ''' <value><Permanent Fax Object/value>
        ''' <returns>Permanent Fax Object</returns>
        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal value As Permanent.CPermanentFax)
                ' Fax and Ifax are separate parts of different types, so replacing one through its
                ' setter leaves the other untouched.
                myFax = value
            End Set
        End Property

        ''' <summary>
        '''   Permanent Ifax
        ''' </summary>
        ''' <value><Permanent Ifax Object/value>
        ''' <returns>Permanent Ifax Object</returns>
        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal value As Permanent.CPermanentIfax)
                myIfax = value
            End Set
        End Property

        ''' <summary>
        '''   System Permanent Setting
        ''' </summary>
        ''' <value><System Permanent Setting Object/value>
        ''' <returns>System Permanent Setting Object</returns>
        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = value
            End Set
        End Property

        ''' <summary>
        '''  Panel
        ''' </summary>
        ''' <value><Panel Object/value>
        ''' <returns>Panel Object</returns>
        Public Property Panel() As Permanent.CPanel
            Get
                ' Hands back the live panel part; reading a value from it and writing a value to
                ' it both act on the object this instance will copy and compare.
                Return myPanel
            End Get
            Set(ByVal value As Permanent.CPanel)
                myPanel = value
            End Set
        End Property

        ''' <summary>
        '''  Power
        ''' </summary>
        ''' <value><Power Object/value>
        ''' <returns>Power Object</returns>
        Public Property Power() As Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal value As Permanent.CPower)
                myPower = value
            End Set
        End Property

        ''' <summary>
        ''' DateTime Setting
        ''' </summary>
        ''' <value><DateTime Setting Object/value>
        ''' <returns>DateTime Setting Object</returns>
        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal value As Permanent.CDateTimeSetting)
                myDateTimeSetting = value
            End Set
        End Property

        ''' <summary>
        '''  Alert
        ''' </summary>
        ''' <value><Alert Object/value>
        ''' <returns>Alert Object</returns>
        Public Property Alert() As Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal value As Permanent.CAlert)
                myAlert = value
            End Set
        End Property

        ''' <summary>
        '''  Weekly Timer
        ''' </summary>
        ''' <value><Weekly Timer Object/value>
        ''' <returns>Weekly Timer Object</returns>
        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal value As Permanent.CWeeklyTimer)
                ' Replacing the part discards the previous object from this instance only; any
                ' other holder of the old reference keeps it unchanged.
                myWeeklyTimer = value
            End Set
        End Property

        ''' <summary>
        '''  Permanent Image Adjust
        ''' </summary>
        ''' <value><Permanent Image Adjust Object/value>
        ''' <returns>Permanent Image Adjust Object</returns>
        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal value As Permanent.CPermanentImageAdjust)
                myImageAdjust = value
            End Set
        End Property

        ''' <summary>
        ''' Paper Feed Tray
        ''' </summary>
        ''' <value><Paper Feed Tray Object/value>
        ''' <returns>Paper Feed Tray Object</returns>
        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal value As Permanent.CPaperFeedTray)
                myPaperFeedTray = value
            End Set
        End Property

        ''' <summary>
        ''' Common  Paper Handling
        ''' </summary>
        ''' <value><Common  Paper Handling Object/value>
        ''' <returns>Common  Paper Handling Object</returns>
        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal value As Permanent.CCommonPaperHandling)
                myCommonPaperHandling = value
            End Set
        End Property

        ''' <summary>
        '''  Operation Level
        ''' </summary>
        ''' <value><Operation Level Object/value>
        ''' <returns>Operation Level Object</returns>
        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal value As Permanent.COperationLevel)
                myOperationLevel = value
            End Set
        End Property

        ''' <summary>
        ''' Scanner Image Area
        ''' </summary>
        ''' <value><Scanner Image Area Object/value>
        ''' <returns>Scanner Image Area Object</returns>
        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal value As Permanent.CScannerImageArea)
                myScannerImageArea = value
            End Set
        End Property

        ''' <summary>
        '''  Security
        ''' </summary>
        ''' <value><Security Object/value>
        ''' <returns>Security Object</returns>
        Public Property Security() As Permanent.CSecurity
            Get
                ' The security part is exposed the same way as the rest, by reference, so any code
                ' with this object can read and change it.
                Return mySecurity
            End Get
            Set(ByVal value As Permanent.CSecurity)
                mySecurity = value
            End Set
        End Property

        ''' <summary>
        ''' Counter
        ''' </summary>
        ''' <value><Counter Object/value>
        ''' <returns>Counter Object</returns>
        Public Property Counter() As Permanent.CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal value As Permanent.CCounter)
                ' Assigning the same object to two CDevicePermanentSetting instances makes them
                ' share it, so a later change through one also appears in the other and in what
                ' Equals sees for both.
                myCounter = value
            End Set
        End Property
        ''' <summary>
        ''' Admin
        ''' </summary>
        ''' <value><Admin Object/value>
        ''' <returns>Admin Object</returns>
        Public Property Admin() As Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal value As Permanent.CAdmin)
                myAdmin = value
            End Set
        End Property

        ''' <summary>
        ''' Tsi
        ''' </summary>
        ''' <value><Tsi Object/value>
        ''' <returns>Tsi Object</returns>
        Public Property Tsi() As Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As Permanent.CTsi)
                myTsi = value
            End Set
        End Property

        ''' <summary>
        '''  Working Day Setting
        ''' </summary>
        ''' <value><Working Day Setting Object/value>
        ''' <returns>Working Day Setting Object</returns>
        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As Permanent.CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
        End Property

        ''' <summary>
        ''' Network Fax Permanent Infomation
        ''' </summary>
        ''' <value><Network Fax Permanent Infomation Object/value>
        ''' <returns>Network Fax Permanent Infomation Object</returns>
        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set
        End Property

        ''' <summary>
        '''  Refer License Setting
        ''' </summary>
        ''' <value><Refer License Setting Object/value>
        ''' <returns>Refer License Setting Object</returns>
        Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal value As Permanent.CReferLicenceSetting)
                myReferLicenceSetting = value
            End Set
        End Property

        ''' <summary>
        ''' AuthDevice Setting
        ''' </summary>
        ''' <value><AuthDevice Setting Object/value>
        ''' <returns>AuthDevice Setting Object</returns>
        Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                ' Returned without copying; Copy below is what produces a detached duplicate for
                ' this part.
                Return myAuthDeviceSetting
            End Get
            Set(ByVal value As Permanent.CAuthDeviceSetting)
                myAuthDeviceSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Header Footer Information
        ''' </summary>
        ''' <value><Header Footer Information Object/value>
        ''' <returns>Header Footer Information Object</returns>
        Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal value As Permanent.CHeaderFooterInf)
                myHeaderFooterInf = value
            End Set
        End Property

        ''' <summary>
        '''   File List Stamp
        ''' </summary>
        ''' <value><File List Stamp Object/value>
        ''' <returns>File List Stamp Object</returns>
        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal value As Permanent.CFileListStamp)
                myFileListStamp = value
            End Set
        End Property

        ''' <summary>
        '''   Box
        ''' </summary>
        ''' <value><Box Object/value>
        ''' <returns>Box Object</returns>
        Public Property Box() As Permanent.CBox
            Get
                ' Me.myBox names the same field as a bare myBox, so this getter behaves like the
                ' others.
                Return Me.myBox
            End Get
            Set(ByVal value As Permanent.CBox)
                myBox = value
            End Set
        End Property

        ''' <summary>
        ''' Custom Paper information
        ''' </summary>
        Public Property CustomPaper() As Permanent.CCustomPaper
            Get
                ' Custom paper part returned by reference like the rest; the setter below stores
                ' it without a Nothing check.
                Return Me.myCustomPaper
            End Get
            Set(ByVal value As Permanent.CCustomPaper)
                myCustomPaper = value
            End Set
        End Property


        ''' <summary>
        ''' UbiquitousPrint Setting
        ''' </summary>
        ''' <value><UbiquitousPrint Setting Object/value>
        ''' <returns>UbiquitousPrint Setting Object</returns>
        Public Property UbiquitousPrintSetting() As Permanent.CUbiquitousPrintSetting
            Get
                ' Last of the 29 parts; it is also the last one handled by Copy and Equals.
                Return myUbiquitousPrintSetting
            End Get
            Set(ByVal value As Permanent.CUbiquitousPrintSetting)
                myUbiquitousPrintSetting = value
            End Set
        End Property
#End Region

#Region "Methods"
        ''' <summary>
        ''' Duplicates this setting by pairing a new instance with part-by-part copies. How far the
        ''' duplicate is detached from this one depends on each part's own Copy, since this method
        ''' only calls it and stores the result.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' The constructor allocates 29 default parts here, and all are overwritten below; a
            ' new field with no matching line here would leave the copy holding a default part
            ' instead of this object's value.
            Dim devicePermanentSetting As New CDevicePermanentSetting
            With devicePermanentSetting
                ' Each right-hand side dereferences this instance's part, so if any part is
                ' Nothing the copy stops with NullReferenceException and nothing is returned.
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
                ' Parentheses are optional on a call without arguments in VB, so Copy here and on
                ' the next two assignments is the same method call as on the lines above.
                .Box = Me.Box.Copy

                ' 2008/04/11 Case of Aply Scanner mode CR #382192
                .CustomPaper = Me.CustomPaper.Copy
                ' After this line all 29 parts of the new instance have been replaced by copies,
                ' in the same order that Equals checks them.
                .UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy
            End With
            ' This object's parts are only read, never reassigned, during the copy, so the source
            ' is left as it was.
            Return devicePermanentSetting
        End Function

        ''' <summary>
        ''' Compares two settings part by part, each through the part's own Equals, and returns
        ''' False at the first mismatch without evaluating later parts. A Nothing argument throws
        ''' NullReferenceException at the first member access in the With block rather than
        ''' returning False. This overload takes the concrete type; a call through an Object-typed
        ''' reference runs Object.Equals, which this class does not override.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            With objInfo
                ' Example: if only Security differs, the checks from PrintSetting through
                ' ScannerImageArea pass, the Security check returns False, and Counter onwards is
                ' never called.
                If Not Me.PrintSetting.Equals(.PrintSetting) Then Return False
                If Not Me.CopySetting.Equals(.CopySetting) Then Return False
                If Not Me.Scan.Equals(.Scan) Then Return False

                If Not Me.Fax.Equals(.Fax) Then Return False
                If Not Me.Ifax.Equals(.Ifax) Then Return False
                If Not Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) Then Return False
                If Not Me.Panel.Equals(.Panel) Then Return False
                If Not Me.Power.Equals(.Power) Then Return False
                If Not Me.DateTimeSetting.Equals(.DateTimeSetting) Then Return False
                If Not Me.Alert.Equals(.Alert) Then Return False
                If Not Me.WeeklyTimer.Equals(.WeeklyTimer) Then Return False
                If Not Me.ImageAdjust.Equals(.ImageAdjust) Then Return False
                If Not Me.PaperFeedTray.Equals(.PaperFeedTray) Then Return False
                If Not Me.CommonPaperHandling.Equals(.CommonPaperHandling) Then Return False
                If Not Me.OperationLevel.Equals(.OperationLevel) Then Return False
                If Not Me.ScannerImageArea.Equals(.ScannerImageArea) Then Return False
                If Not Me.Security.Equals(.Security) Then Return False
                If Not Me.Counter.Equals(.Counter) Then Return False
                ' Equals is always called on this instance's part, so a Nothing part on this side
                ' throws, while a Nothing part on objInfo's side is passed to the part's Equals,
                ' whose handling of it depends on that type.
                If Not Me.Admin.Equals(.Admin) Then Return False
                If Not Me.Tsi.Equals(.Tsi) Then Return False
                If Not Me.WorkingDaySetting.Equals(.WorkingDaySetting) Then Return False
                If Not Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then Return False
                If Not Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) Then Return False
                If Not Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) Then Return False
                If Not Me.HeaderFooterInf.Equals(.HeaderFooterInf) Then Return False
                If Not Me.FileListStamp.Equals(.FileListStamp) Then Return False
                If Not Me.Box.Equals(.Box) Then Return False

                ' 2008/04/11 Case of Aply Scanner mode CR #382192
                If Not Me.CustomPaper.Equals(.CustomPaper) Then Return False
                ' Last check; passing it means all 29 parts reported equal.
                If Not Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) Then Return False
            End With
            ' Reached only when no part returned False above.
            Return True
        End Function
#End Region

    End Class

#End Region

End Namespace
