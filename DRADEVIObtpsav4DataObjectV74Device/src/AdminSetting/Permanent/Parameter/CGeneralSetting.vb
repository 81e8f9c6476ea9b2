' Holds general print defaults as 26 string members plus three nested objects (CCommonResolution,
' CFoldSetting, CSkipJob), together with a small CGroupAffiliationApp record of three strings.
' Every string field starts as "" rather than Nothing, and every nested object is created in its
' initializer, so Copy and Equals can call members on each value of a fresh instance. Copy assigns
' the strings and calls Copy on each nested object. Equals walks the same members in the same
' order and stops at the first difference. EdgeAdjustment and EdgeAdjustmentExt also get Boolean
' views that XML serialization ignores.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace AdminSetting.Permanent.Parameter
    Public Class CGeneralSetting
        ''' <summary>
        ''' The plain string setters store whatever they are given with no validation or conversion.
        ''' The meaning and allowed values of each setting are left to the code that reads or writes
        ''' them.
        ''' </summary>
        Private myDefaultPdl As String = ""
        Private myPaperSource As String = ""
        Private myDuplex As String = ""
        Private myCopies As String = ""
        Private myOrientation As String = ""
        Private mySizeCode As String = ""
        Private myStaple As String = ""
        Private myPunch As String = ""
        Private myBinding As String = ""
        Private mySpoolMode As String = ""
        Private myBanner As String = ""
        Private myBannerPageTray As String = ""
        Private myCopyJobTimeOut As String = ""
        Private myOutputOrder As String = ""
        Private myGeneralPageOrder As String = ""
        Private myCollate As String = ""
        Private myReplacePaper As String = ""
        Private myPagePerSheet As String = ""
        Private myBooklet As String = ""
        Private myPrintPositionWide As String = ""
        Private myTrayChain As String = ""
        ''' <summary>
        ''' The nested objects are created here, not lazily, so Copy's Me.Resolution.Copy and
        ''' Equals' Resolution.Equals find an instance on a freshly constructed object.
        ''' </summary>
        Private myResolution As New CCommonResolution
        Private myOffset As String = ""
        Private myStapleFoldTrimming As String = ""
        Private myLineAdjustment As String = ""
        Private myEdgeAdjustment As String = ""
        Private myEdgeAdjustmentExt As String = ""
        Private myFoldSetting As New CFoldSetting
        Private mySkipJob As New CSkipJob

        Public Property DefaultPdl() As String
            Get
                Return myDefaultPdl
            End Get
            Set(ByVal Value As String)
                myDefaultPdl = Value
            End Set
        End Property

        Public Property PaperSource() As String
            Get
                Return myPaperSource
            End Get
            Set(ByVal Value As String)
                myPaperSource = Value
            End Set
        End Property
        Public Property Duplex() As String
            Get
                Return myDuplex
            End Get
            Set(ByVal Value As String)
                myDuplex = Value
            End Set
        End Property
        Public Property Copies() As String
            Get
                Return myCopies
            End Get
            Set(ByVal Value As String)
                myCopies = Value
            End Set
        End Property
        Public Property Orientation() As String
            Get
                Return myOrientation
            End Get
            Set(ByVal Value As String)
                myOrientation = Value
            End Set
        End Property
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property
        Public Property Staple() As String
            Get
                Return myStaple
            End Get
            Set(ByVal Value As String)
                myStaple = Value
            End Set
        End Property
        Public Property Punch() As String
            Get
                Return myPunch
            End Get
            Set(ByVal Value As String)
                myPunch = Value
            End Set
        End Property
        Public Property Binding() As String
            Get
                Return myBinding
            End Get
            Set(ByVal Value As String)
                myBinding = Value
            End Set
        End Property
        Public Property SpoolMode() As String
            Get
                Return mySpoolMode
            End Get
            Set(ByVal Value As String)
                mySpoolMode = Value
            End Set
        End Property
        Public Property Banner() As String
            Get
                Return myBanner
            End Get
            Set(ByVal Value As String)
                myBanner = Value
            End Set
        End Property
        Public Property BannerPageTray() As String
            Get
                Return myBannerPageTray
            End Get
            Set(ByVal Value As String)
                myBannerPageTray = Value
            End Set
        End Property
        ''' <summary>
        ''' Held as text like the others; nothing in this class checks that it parses as a number or
        ''' limits its range.
        ''' </summary>
        Public Property CopyJobTimeOut() As String
            Get
                Return myCopyJobTimeOut
            End Get
            Set(ByVal Value As String)
                myCopyJobTimeOut = Value
            End Set
        End Property
        Public Property OutputOrder() As String
            Get
                Return myOutputOrder
            End Get
            Set(ByVal Value As String)
                myOutputOrder = Value
            End Set
        End Property
        Public Property GeneralPageOrder() As String
            Get
                Return myGeneralPageOrder
            End Get
            Set(ByVal Value As String)
                myGeneralPageOrder = Value
            End Set
        End Property
        Public Property Collate() As String
            Get
                Return myCollate
            End Get
            Set(ByVal Value As String)
                myCollate = Value
            End Set
        End Property
        Public Property ReplacePaper() As String
            Get
                Return myReplacePaper
            End Get
            Set(ByVal Value As String)
                myReplacePaper = Value
            End Set
        End Property
        Public Property PagePerSheet() As String
            Get
                Return myPagePerSheet
            End Get
            Set(ByVal Value As String)
                myPagePerSheet = Value
            End Set
        End Property
        Public Property Booklet() As String
            Get
                Return myBooklet
            End Get
            Set(ByVal Value As String)
                myBooklet = Value
            End Set
        End Property
        Public Property PrintPositionWide() As String
            Get
                Return myPrintPositionWide
            End Get
            Set(ByVal Value As String)
                myPrintPositionWide = Value
            End Set
        End Property
        Public Property TrayChain() As String
            Get
                Return myTrayChain
            End Get
            Set(ByVal Value As String)
                myTrayChain = Value
            End Set
        End Property
        ''' <summary>
        ''' The setter stores the given reference as is, so the caller and this object then hold the
        ''' same CCommonResolution. Copy goes through CCommonResolution.Copy instead of sharing it.
        ''' </summary>
        Public Property Resolution() As CCommonResolution
            Get
                Return myResolution
            End Get
            Set(ByVal Value As CCommonResolution)
                myResolution = Value
            End Set
        End Property
        Public Property Offset() As String
            Get
                Return myOffset
            End Get
            Set(ByVal Value As String)
                myOffset = Value
            End Set
        End Property
        Public Property StapleFoldTrimming() As String
            Get
                Return myStapleFoldTrimming
            End Get
            Set(ByVal Value As String)
                myStapleFoldTrimming = Value
            End Set
        End Property
        Public Property LineAdjustment() As String
            Get
                Return myLineAdjustment
            End Get
            Set(ByVal Value As String)
                myLineAdjustment = Value
            End Set
        End Property
        Public Property EdgeAdjustment() As String
            Get
                Return Me.myEdgeAdjustment
            End Get
            Set(ByVal Value As String)
                Me.myEdgeAdjustment = Value
            End Set
        End Property
        Public Property EdgeAdjustmentExt() As String
            Get
                Return myEdgeAdjustmentExt
            End Get
            Set(ByVal Value As String)
                myEdgeAdjustmentExt = Value
            End Set
        End Property
        Public Property FoldSetting() As CFoldSetting
            Get
                Return myFoldSetting
            End Get
            Set(ByVal Value As CFoldSetting)
                myFoldSetting = Value
            End Set
        End Property
        Public Property SkipJob() As CSkipJob
            Get
                Return Me.mySkipJob
            End Get
            Set(ByVal Value As CSkipJob)
                Me.mySkipJob = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds the copy through the public setters in declaration order. Assigning the strings
        ''' is enough because they are immutable. The three nested objects take whatever their own
        ''' Copy methods return, rather than this instance's references.
        ''' </summary>
        Public Function Copy() As CGeneralSetting
            Dim objAns As New CGeneralSetting
            With objAns
                ' A member added to the class needs a line in this block and in Equals. A member
                ' left out of Copy keeps its initializer default ("" or a new object) in the copy.
                .DefaultPdl = Me.DefaultPdl
                .PaperSource = Me.PaperSource
                .Duplex = Me.Duplex
                .Copies = Me.Copies
                .Orientation = Me.Orientation
                .SizeCode = Me.SizeCode
                .Staple = Me.Staple
                .Punch = Me.Punch
                .Binding = Me.Binding
                .SpoolMode = Me.SpoolMode
                .Banner = Me.Banner
                .BannerPageTray = Me.BannerPageTray
                .CopyJobTimeOut = Me.CopyJobTimeOut
                .OutputOrder = Me.OutputOrder
                .GeneralPageOrder = Me.GeneralPageOrder
                .Collate = Me.Collate
                .ReplacePaper = Me.ReplacePaper
                .PagePerSheet = Me.PagePerSheet
                .Booklet = Me.Booklet
                .PrintPositionWide = Me.PrintPositionWide
                .TrayChain = Me.TrayChain
                .Resolution = Me.Resolution.Copy
                .Offset = Me.Offset
                .StapleFoldTrimming = Me.StapleFoldTrimming
                .LineAdjustment = Me.LineAdjustment
                .EdgeAdjustment = Me.EdgeAdjustment
                .EdgeAdjustmentExt = Me.EdgeAdjustmentExt
                .FoldSetting = Me.FoldSetting.Copy()
                .SkipJob = Me.SkipJob.Copy()
            End With
            Return objAns
        End Function

        ''' <summary>
        ''' Compares with String.Equals(String), which is ordinal and case-sensitive, so "On" and
        ''' "on", or "1" and "01", count as different. The first mismatching member returns False
        ''' without checking the rest.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralSetting) As Boolean
            With objInfo
                ' Each call is made on this instance's value with the argument's value as the
                ' parameter, and String.Equals returns False when that parameter is Nothing.
                If DefaultPdl.Equals(.DefaultPdl) = False Then
                    Return False
                End If
                If PaperSource.Equals(.PaperSource) = False Then
                    Return False
                End If
                If Duplex.Equals(.Duplex) = False Then
                    Return False
                End If
                If Copies.Equals(.Copies) = False Then
                    Return False
                End If
                If Orientation.Equals(.Orientation) = False Then
                    Return False
                End If
                If SizeCode.Equals(.SizeCode) = False Then
                    Return False
                End If
                If Staple.Equals(.Staple) = False Then
                    Return False
                End If
                If Punch.Equals(.Punch) = False Then
                    Return False
                End If
                If Binding.Equals(.Binding) = False Then
                    Return False
                End If
                If SpoolMode.Equals(.SpoolMode) = False Then
                    Return False
                End If
                If Banner.Equals(.Banner) = False Then
                    Return False
                End If
                If BannerPageTray.Equals(.BannerPageTray) = False Then
                    Return False
                End If
                If CopyJobTimeOut.Equals(.CopyJobTimeOut) = False Then
                    Return False
                End If
                If OutputOrder.Equals(.OutputOrder) = False Then
                    Return False
                End If
                If GeneralPageOrder.Equals(.GeneralPageOrder) = False Then
                    Return False
                End If
                If Collate.Equals(.Collate) = False Then
                    Return False
                End If
                If ReplacePaper.Equals(.ReplacePaper) = False Then
                    Return False
                End If
                If PagePerSheet.Equals(.PagePerSheet) = False Then
                    Return False
                End If
                If Booklet.Equals(.Booklet) = False Then
                    Return False
                End If
                If PrintPositionWide.Equals(.PrintPositionWide) = False Then
                    Return False
                End If
                If TrayChain.Equals(.TrayChain) = False Then
                    Return False
                End If
                ' The nested members delegate to their own Equals, so what counts as equal for
                ' resolution, fold and skip-job settings is decided by those classes.
                If Resolution.Equals(.Resolution) = False Then
                    Return False
                End If
                If Offset.Equals(.Offset) = False Then
                    Return False
                End If
                If StapleFoldTrimming.Equals(.StapleFoldTrimming) = False Then
                    Return False
                End If
                If LineAdjustment.Equals(.LineAdjustment) = False Then
                    Return False
                End If
                If EdgeAdjustment.Equals(.EdgeAdjustment) = False Then
                    Return False
                End If
                If EdgeAdjustmentExt.Equals(.EdgeAdjustmentExt) = False Then
                    Return False
                End If
                If FoldSetting.Equals(.FoldSetting) = False Then
                    Return False
                End If
                If SkipJob.Equals(.SkipJob) = False Then
                    Return False
                End If
            End With
            ' This is reached only after all 29 members have matched.
            Return True
        End Function

        ''' <summary>
        ''' Serialization keeps only the EdgeAdjustment string; this Boolean is derived from it and
        ''' is not written separately.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEdgeAdjustment() As Boolean
            Get
                ' Unlike the Boolean getters in CEnlargedDisplay and CFunctionCountSetting,
                ' Nothing or "" here just reads as False, and the stored value is left untouched.
                If (Me.EdgeAdjustment Is Nothing) OrElse (Me.EdgeAdjustment.Equals("")) Then
                    Return False
                ElseIf (Me.EdgeAdjustment = "On") Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes literal "On" or "Off", the same spelling the getter tests, so a set
                ' followed by a get returns the same Boolean. Whatever string was held before is
                ' overwritten.
                If Value = True Then
                    Me.EdgeAdjustment = "On"
                Else
                    Me.EdgeAdjustment = "Off"
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEdgeAdjustmentExt() As Boolean
            Get
                ' Same mapping as IsEdgeAdjustment, applied to EdgeAdjustmentExt. The two flags
                ' are stored in separate fields, so setting one never changes the other.
                If (Me.EdgeAdjustmentExt Is Nothing) OrElse (Me.EdgeAdjustmentExt.Equals("")) Then
                    Return False
                ElseIf (Me.EdgeAdjustmentExt = "On") Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.EdgeAdjustmentExt = "On"
                Else
                    Me.EdgeAdjustmentExt = "Off"
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Three string members with "" defaults and no Boolean views or nested objects. AppGroupIndex
    ''' is held as text and is never parsed in this class.
    ''' </summary>
    Public Class CGroupAffiliationApp
        Private myAppId As String = ""
        Private myAppName As String = ""
        Private myAppGroupIndex As String = ""

        Public Property AppId() As String
            Get
                Return Me.myAppId
            End Get
            Set(ByVal Value As String)
                Me.myAppId = Value
            End Set
        End Property

        Public Property AppName() As String
            Get
                Return Me.myAppName
            End Get
            Set(ByVal Value As String)
                Me.myAppName = Value
            End Set
        End Property

        Public Property AppGroupIndex() As String
            Get
                Return Me.myAppGroupIndex
            End Get
            Set(ByVal Value As String)
                Me.myAppGroupIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Assigns the three immutable strings, so nothing the copy holds can be changed through
        ''' the source.
        ''' </summary>
        Public Function Copy() As CGroupAffiliationApp
            Dim objAns As New CGroupAffiliationApp
            With objAns
                .AppId = Me.AppId
                .AppName = Me.AppName
                .AppGroupIndex = Me.AppGroupIndex
            End With
            Return objAns
        End Function

        ''' <summary>
        ''' Compares AppId, AppName, then AppGroupIndex ordinally. For example, group indexes "1"
        ''' and "01" make two otherwise identical entries unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAffiliationApp) As Boolean
            With objInfo
                If Me.AppId.Equals(.AppId) = False Then
                    Return False
                End If
                If Me.AppName.Equals(.AppName) = False Then
                    Return False
                End If
                If Me.AppGroupIndex.Equals(.AppGroupIndex) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
