' Holds administrator-setting data objects for contact details, alert reporting, a USB box list
' and shared paper handling. Plain values are strings that start empty, and nested settings are
' objects created along with their owner. Each class pairs Copy, which assigns the strings and
' calls Copy on nested objects so the clone has its own instances, with a typed Equals that checks
' fields in declaration order and returns False at the first difference. Both methods assume no
' property has been set to Nothing, and Equals also needs a non-Nothing argument.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Contact details whose three empty-string defaults keep Equals from calling String.Equals on
    ''' Nothing.
    ''' </summary>
    Public Class CAdmin

        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Private myInternalTelephone As String = ""
        Public Property InternalTelephone() As String
            Get
                Return myInternalTelephone
            End Get
            Set(ByVal value As String)
                myInternalTelephone = value
            End Set
        End Property

        Private myAddress As String = ""
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        ''' <summary>
        ''' Strings are immutable, so assigning them gives a fully independent copy.
        ''' </summary>
        Public Function Copy() As CAdmin
            Dim admin As New CAdmin
            With admin
                .Name = Me.Name
                .InternalTelephone = Me.InternalTelephone
                .Address = Me.Address
            End With
            Return admin
        End Function

        ''' <summary>
        ''' Overloads, not overrides, Object.Equals, so hash-based collections and Object.Equals
        ''' callers still use reference equality. The comparison is ordinal and case-sensitive, and
        ''' objInfo must not be Nothing, since the With block reads its fields directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAdmin) As Boolean
            With objInfo
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.InternalTelephone.Equals(.InternalTelephone) = False Then
                    Return False
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Enable is a string with default "False", so it is compared as text, not parsed as a Boolean.
    ''' </summary>
    Public Class CAlert

        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myReportAddress As String = ""
        Public Property ReportAddress() As String
            Get
                Return myReportAddress
            End Get
            Set(ByVal value As String)
                myReportAddress = value
            End Set
        End Property

        Private myReportTime As String = ""
        Public Property ReportTime() As String
            Get
                Return myReportTime
            End Get
            Set(ByVal value As String)
                myReportTime = value
            End Set
        End Property

        ''' <summary>
        ''' Created with the alert so Copy and Equals can call into ReportItem without a Nothing
        ''' check.
        ''' </summary>
        Private myReportItem As New Device.AdminSetting.Permanent.Parameter.CReportItem
        Public Property ReportItem() As Device.AdminSetting.Permanent.Parameter.CReportItem
            Get
                Return myReportItem
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CReportItem)
                myReportItem = value
            End Set
        End Property

        ''' <summary>
        ''' ReportItem goes through its own Copy so the clone holds a separate instance; the strings
        ''' are assigned directly.
        ''' </summary>
        Public Function Copy() As CAlert
            Dim alert As New CAlert
            With alert
                .Enable = Me.Enable
                .ReportAddress = Me.ReportAddress
                .ReportTime = Me.ReportTime
                .ReportItem = Me.ReportItem.Copy
            End With
            Return alert
        End Function

        ''' <summary>
        ''' Stops at the first mismatch, checking Enable, then the two report strings, then
        ''' ReportItem through its own Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.ReportAddress.Equals(.ReportAddress) = False Then
                    Return False
                End If
                If Me.ReportTime.Equals(.ReportTime) = False Then
                    Return False
                End If
                If Me.ReportItem.Equals(.ReportItem) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Wraps one USB list, created eagerly, and defers both copying and comparison to it.
    ''' </summary>
    Public Class CBox

        Private myUsbList As New Permanent.Parameter.CUsbList
        Public Property UsbList() As Permanent.Parameter.CUsbList
            Get
                Return myUsbList
            End Get
            Set(ByVal value As Permanent.Parameter.CUsbList)
                myUsbList = value
            End Set
        End Property

        Public Function Copy() As CBox
            Dim newBox As New CBox
            With newBox
                .UsbList = Me.UsbList.Copy
            End With
            Return newBox
        End Function

        ''' <summary>
        ''' Equal exactly when the USB lists' Equals says so; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean
            With objInfo
                If Me.UsbList.Equals(.UsbList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Six string settings and four nested setting objects, the nested ones created with the
    ''' instance so none is Nothing by default.
    ''' </summary>
    Public Class CCommonPaperHandling

        Private myAutoTraySelect As New Device.AdminSetting.Permanent.Parameter.CAutoTraySelect
        Public Property AutoTraySelect() As Device.AdminSetting.Permanent.Parameter.CAutoTraySelect
            Get
                Return myAutoTraySelect
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CAutoTraySelect)
                myAutoTraySelect = value
            End Set
        End Property

        Private myTrayUnmatch As String = ""
        Public Property TrayUnmatch() As String
            Get
                Return myTrayUnmatch
            End Get
            Set(ByVal value As String)
                myTrayUnmatch = value
            End Set
        End Property

        Private myListPrintTray As String = ""
        Public Property ListPrintTray() As String
            Get
                Return myListPrintTray
            End Get
            Set(ByVal value As String)
                myListPrintTray = value
            End Set
        End Property

        Private myReceivePrint As New Device.AdminSetting.Permanent.Parameter.CReceivePrint
        Public Property ReceivePrint() As Device.AdminSetting.Permanent.Parameter.CReceivePrint
            Get
                Return myReceivePrint
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CReceivePrint)
                myReceivePrint = value
            End Set
        End Property

        Private myJobOffset As String = ""
        Public Property JobOffset() As String
            Get
                Return myJobOffset
            End Get
            Set(ByVal value As String)
                myJobOffset = value
            End Set
        End Property

        Private myControlPrintJobWhenCopying As String = ""
        Public Property ControlPrintJobWhenCopying() As String
            Get
                Return myControlPrintJobWhenCopying
            End Get
            Set(ByVal value As String)
                myControlPrintJobWhenCopying = value
            End Set
        End Property

        Private myOutputTrayPriority As New Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
        Public Property OutputTrayPriority() As Device.AdminSetting.Permanent.Parameter.COutputTrayPriority
            Get
                Return myOutputTrayPriority
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.COutputTrayPriority)
                myOutputTrayPriority = value
            End Set
        End Property

        '--------------Constant Modefy----------------------------
        '''Update Date:07/10/2009
        '''Revision Request No.:Constant
        '''Message Ref. No.(Issuing number/simultaneous peseta No.):constant
        '''Message issue date:2009/10/06
        '''Content:Modify Constant
        '''Area of specifications to be damaged:Function of Device>Device Administrator Setting>Common setting of Device>Paper handling
        Private myFinisherWaring As String = ""
        Public Property FinisherWaring() As String
            Get
                Return myFinisherWaring
            End Get
            Set(ByVal value As String)
                myFinisherWaring = value
            End Set
        End Property

        Private myPrintBlankPage As String = ""
        Public Property PrintBlankPage() As String
            Get
                Return myPrintBlankPage
            End Get
            Set(ByVal value As String)
                myPrintBlankPage = value
            End Set
        End Property
        '--------------Constant Modefy----------------------------

        Private myBinSetting As New Device.AdminSetting.Permanent.Parameter.CBinSetting
        Public Property BinSetting() As Device.AdminSetting.Permanent.Parameter.CBinSetting
            Get
                Return myBinSetting
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CBinSetting)
                myBinSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Copies all ten properties, the strings by assignment and the four nested objects through
        ''' their own Copy. A property added to the class must be added here, or clones will carry
        ''' its default instead.
        ''' </summary>
        Public Function Copy() As CCommonPaperHandling
            Dim commonPaperHandling As New CCommonPaperHandling
            With commonPaperHandling
                ' Each nested Copy call needs its source property to be non-Nothing, so a setter
                ' given Nothing makes this throw.
                .AutoTraySelect = Me.AutoTraySelect.Copy
                .TrayUnmatch = Me.TrayUnmatch
                .ListPrintTray = Me.ListPrintTray
                .ReceivePrint = Me.ReceivePrint.Copy
                .JobOffset = Me.JobOffset
                .ControlPrintJobWhenCopying = Me.ControlPrintJobWhenCopying
                .OutputTrayPriority = Me.OutputTrayPriority.Copy
                .FinisherWaring = Me.FinisherWaring
                .PrintBlankPage = Me.PrintBlankPage
                .BinSetting = Me.BinSetting.Copy
            End With
            Return commonPaperHandling
        End Function

        ''' <summary>
        ''' Mirrors Copy's property list in the same order and returns False at the first
        ''' difference. Keep the two lists in step so a new property is both cloned and compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperHandling) As Boolean
            With objInfo
                ' Nested objects are compared through their own Equals, so those types decide what
                ' counts as equal for trays, received print, output priority and bins.
                If Me.AutoTraySelect.Equals(.AutoTraySelect) = False Then
                    Return False
                End If
                If Me.TrayUnmatch.Equals(.TrayUnmatch) = False Then
                    Return False
                End If
                If Me.ListPrintTray.Equals(.ListPrintTray) = False Then
                    Return False
                End If
                If Me.ReceivePrint.Equals(.ReceivePrint) = False Then
                    Return False
                End If
                If Me.JobOffset.Equals(.JobOffset) = False Then
                    Return False
                End If
                If Me.ControlPrintJobWhenCopying.Equals(.ControlPrintJobWhenCopying) = False Then
                    Return False
                End If
                If Me.OutputTrayPriority.Equals(.OutputTrayPriority) = False Then
                    Return False
                End If
                If Me.FinisherWaring.Equals(.FinisherWaring) = False Then
                    Return False
                End If
                If Me.PrintBlankPage.Equals(.PrintBlankPage) = False Then
                    Return False
                End If
                If Me.BinSetting.Equals(.BinSetting) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
