' Holds permanent admin settings for fax, internet fax, image adjustment, network fax and power
' saving as plain objects shaped for XML serialization. Each class keeps its values in private
' fields behind get/set properties, either as child setting objects or as strings, and gives every
' member a default at construction so a new instance can be copied, compared or serialized right
' away. Copy builds a new instance and fills it from the source, calling each child's own Copy and
' assigning strings directly. Equals walks the members in declaration order and returns False at
' the first mismatch, so nested settings are compared by their own classes. Two Boolean properties
' on the internet-fax class are kept out of XML and translate to and from the string fields that
' are serialized.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

#Region "FAX"

    ''' <summary>
    ''' The attribute makes XmlSerializer write this class's type as "Fax" instead of the class
    ''' name.
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute(TypeName:="Fax")> _
    Public Class CPermanentFax

        ''' <summary>
        ''' Every field here is a child settings object that the constructor fills. Copy and Equals
        ''' call members on each one without checking, so none may be left as Nothing.
        ''' </summary>
        Private myFaxID As CFaxID
        Private myInformation As CInformation
        Private myCircuitParameter As CCircuitParameter
        Private mySendReceiveMode As CSendReceiveMode
        Private myPbx As CPbx
        Private myReport As CFaxPermanentReport
        Private myFunction As CFaxPermanentFunction
        Private myForwarding As CForwarding
        Private myDialIn As CDialIn
        Private myRemoteOn As CRemoteOn
        Private myMemoryReceive As CMemoryReceive
        Private myResend As CResend
        Private myCloseReceive As CCloseReceive
        Private myMultiLinesSetting As CMultiLinesSetting
        Private myNightTime As CNightTime
        Private myFaxSender As CFaxSender
        Private myPCFaxSetting As CPCFaxSetting

#Region " Property "

        ''' <summary>
        ''' Each setter stores the value without any check, so code that assigns a child here takes
        ''' on the rule that it must be a real instance.
        ''' </summary>
        Public Property FaxID() As CFaxID
            Get
                Return Me.myFaxID
            End Get
            Set(ByVal Value As CFaxID)
                Me.myFaxID = Value
            End Set
        End Property

        Public Property Information() As CInformation
            Get
                Return Me.myInformation
            End Get
            Set(ByVal Value As CInformation)
                Me.myInformation = Value
            End Set
        End Property

        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return Me.myCircuitParameter
            End Get
            Set(ByVal Value As CCircuitParameter)
                Me.myCircuitParameter = Value
            End Set
        End Property

        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return Me.mySendReceiveMode
            End Get
            Set(ByVal Value As CSendReceiveMode)
                Me.mySendReceiveMode = Value
            End Set
        End Property

        Public Property Pbx() As CPbx
            Get
                Return Me.myPbx
            End Get
            Set(ByVal Value As CPbx)
                Me.myPbx = Value
            End Set
        End Property

        Public Property Report() As CFaxPermanentReport
            Get
                Return Me.myReport
            End Get
            Set(ByVal Value As CFaxPermanentReport)
                Me.myReport = Value
            End Set
        End Property

        ''' <summary>
        ''' Function is a Visual Basic keyword, so the property is named FunctionInfo. The attribute
        ''' keeps the XML element name as "Function".
        ''' </summary>
        <Xml.Serialization.XmlElementAttribute(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                Return Me.myFunction
            End Get
            Set(ByVal Value As CFaxPermanentFunction)
                Me.myFunction = Value
            End Set
        End Property

        Public Property Forwarding() As CForwarding
            Get
                Return Me.myForwarding
            End Get
            Set(ByVal Value As CForwarding)
                Me.myForwarding = Value
            End Set
        End Property

        Public Property DialIn() As CDialIn
            Get
                Return Me.myDialIn
            End Get
            Set(ByVal Value As CDialIn)
                Me.myDialIn = Value
            End Set
        End Property

        Public Property RemoteOn() As CRemoteOn
            Get
                Return Me.myRemoteOn
            End Get
            Set(ByVal Value As CRemoteOn)
                Me.myRemoteOn = Value
            End Set
        End Property

        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return Me.myMemoryReceive
            End Get
            Set(ByVal Value As CMemoryReceive)
                Me.myMemoryReceive = Value
            End Set
        End Property

        Public Property Resend() As CResend
            Get
                Return Me.myResend
            End Get
            Set(ByVal Value As CResend)
                Me.myResend = Value
            End Set
        End Property

        Public Property CloseReceive() As CCloseReceive
            Get
                Return Me.myCloseReceive
            End Get
            Set(ByVal Value As CCloseReceive)
                Me.myCloseReceive = Value
            End Set
        End Property

        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return Me.myMultiLinesSetting
            End Get
            Set(ByVal Value As CMultiLinesSetting)
                Me.myMultiLinesSetting = Value
            End Set
        End Property

        Public Property NightTime() As CNightTime
            Get
                Return Me.myNightTime
            End Get
            Set(ByVal Value As CNightTime)
                Me.myNightTime = Value
            End Set
        End Property

        Public Property FaxSender() As CFaxSender
            Get
                Return Me.myFaxSender
            End Get
            Set(ByVal Value As CFaxSender)
                Me.myFaxSender = Value
            End Set
        End Property

        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return Me.myPCFaxSetting
            End Get
            Set(ByVal Value As CPCFaxSetting)
                Me.myPCFaxSetting = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Creates all seventeen children so a freshly built object has no empty members.
        ''' XmlSerializer also builds objects through this parameterless constructor before it fills
        ''' them.
        ''' </summary>
        Public Sub New()
            Me.myFaxID = New CFaxID
            Me.myInformation = New CInformation
            Me.myCircuitParameter = New CCircuitParameter
            Me.mySendReceiveMode = New CSendReceiveMode
            Me.myPbx = New CPbx
            Me.myReport = New CFaxPermanentReport
            Me.myFunction = New CFaxPermanentFunction
            Me.myForwarding = New CForwarding
            Me.myDialIn = New CDialIn
            Me.myRemoteOn = New CRemoteOn
            Me.myMemoryReceive = New CMemoryReceive
            Me.myResend = New CResend
            Me.myCloseReceive = New CCloseReceive
            Me.myMultiLinesSetting = New CMultiLinesSetting
            Me.myNightTime = New CNightTime
            Me.myFaxSender = New CFaxSender
            Me.myPCFaxSetting = New CPCFaxSetting
        End Sub

#End Region

#Region " Function Copy "

        ''' <summary>
        ''' The New call runs the constructor, which creates seventeen default children. Each is
        ''' then replaced by the matching child's own Copy, so how deep the result goes depends on
        ''' each child's Copy.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            Dim objPermanentFax As New CPermanentFax

            With objPermanentFax
                .FaxID = Me.FaxID.Copy
                .Information = Me.Information.Copy
                .CircuitParameter = Me.CircuitParameter.Copy
                .SendReceiveMode = Me.SendReceiveMode.Copy
                .Pbx = Me.Pbx.Copy
                .Report = Me.Report.Copy
                .FunctionInfo = Me.FunctionInfo.Copy
                .Forwarding = Me.Forwarding.Copy
                .DialIn = Me.DialIn.Copy
                .RemoteOn = Me.RemoteOn.Copy
                .MemoryReceive = Me.MemoryReceive.Copy
                .Resend = Me.Resend.Copy
                .CloseReceive = Me.CloseReceive.Copy
                .MultiLinesSetting = Me.MultiLinesSetting.Copy
                .NightTime = Me.NightTime.Copy
                .FaxSender = Me.FaxSender.Copy
                .PCFaxSetting = Me.PCFaxSetting.Copy
            End With

            Return objPermanentFax
        End Function

#End Region

#Region "Function to Compare"

        ''' <summary>
        ''' This is an Overloads with a typed parameter, not an override of Object.Equals. A call
        ''' through an Object-typed reference, or from a collection, still uses the inherited
        ''' Equals. objInfo must not be Nothing, or the first member access raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            Dim objectInfo As CPermanentFax

            With objInfo
                ' The cast is to the type objInfo already has, so objectInfo is the same
                ' reference.
                objectInfo = DirectCast(objInfo, CPermanentFax)

                ' The children are checked in declaration order, and the first one that differs
                ' ends the method. For example, if FaxID matches but Information differs, False is
                ' returned and the other fifteen children are never compared.
                If Me.FaxID.Equals(objectInfo.FaxID) = False Then
                    Return False
                ElseIf Me.Information.Equals(objectInfo.Information) = False Then
                    Return False
                ElseIf Me.CircuitParameter.Equals(objectInfo.CircuitParameter) = False Then
                    Return False
                ElseIf Me.SendReceiveMode.Equals(objectInfo.SendReceiveMode) = False Then
                    Return False
                ElseIf Me.Pbx.Equals(objectInfo.Pbx) = False Then
                    Return False
                ElseIf Me.Report.Equals(objectInfo.Report) = False Then
                    Return False
                ElseIf Me.FunctionInfo.Equals(objectInfo.FunctionInfo) = False Then
                    Return False
                ElseIf Me.Forwarding.Equals(objectInfo.Forwarding) = False Then
                    Return False
                ElseIf Me.DialIn.Equals(objectInfo.DialIn) = False Then
                    Return False
                ElseIf Me.RemoteOn.Equals(objectInfo.RemoteOn) = False Then
                    Return False
                ElseIf Me.MemoryReceive.Equals(objectInfo.MemoryReceive) = False Then
                    Return False
                ElseIf Me.Resend.Equals(objectInfo.Resend) = False Then
                    Return False
                ElseIf Me.CloseReceive.Equals(objectInfo.CloseReceive) = False Then
                    Return False
                ElseIf Me.MultiLinesSetting.Equals(objectInfo.MultiLinesSetting) = False Then
                    Return False
                ElseIf Me.NightTime.Equals(objectInfo.NightTime) = False Then
                    Return False
                ElseIf Me.FaxSender.Equals(objectInfo.FaxSender) = False Then
                    Return False
                ElseIf Me.PCFaxSetting.Equals(objectInfo.PCFaxSetting) = False Then
                    Return False
                End If

            End With

            ' Reached only after all seventeen child comparisons pass.
            Return True
        End Function

#End Region

    End Class

#End Region

#Region "IFAX CLASS"

    ''' <summary>
    ''' The XML type name is "Ifax". The defaults come from field initializers rather than the
    ''' constructor, and they run before the constructor body.
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute(TypeName:="Ifax")> _
    Public Class CPermanentIfax

        ''' <summary>
        ''' Enable is kept as text so the XML carries "True" or "False". IsEnable reads and writes
        ''' it as a Boolean, so this string must stay something CBool can convert.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' The defaults come from this class's own constants: us_ascii character set and SuperFine
        ''' resolution.
        ''' </summary>
        Private myCharSet As String = CharSet_us_ascii
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Private myMdnDsn As New CMdnDsn
        ''' <summary>
        ''' FileSize is a string and Equals compares it as text, so "0" and "00" count as different.
        ''' </summary>
        Private myFileSize As String = "0"
        Private myReport As New CIfaxPermanentReport
        Private myMachineReceptionAbility As New CIfaxModeCapability
        ''' <summary>
        ''' This field is meant to hold COMMON_ON or COMMON_OFF. IsContentTypeAddition maps those
        ''' two values to True and False.
        ''' </summary>
        Private myContentTypeAddition As String = COMMON_OFF

#Region " Constant Value "
        ''' <summary>
        ''' These constants list the values the string properties are meant to take. The setters do
        ''' not check them, so any string can be stored.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region
#Region " Properties "

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property CharSet() As String
            Get
                Return Me.myCharSet
            End Get
            Set(ByVal Value As String)
                Me.myCharSet = Value
            End Set
        End Property

        Public Property MaxResolutionSetting() As String
            Get
                Return Me.myMaxResolutionSetting
            End Get
            Set(ByVal Value As String)
                Me.myMaxResolutionSetting = Value
            End Set
        End Property

        Public Property MdnDsn() As CMdnDsn
            Get
                Return Me.myMdnDsn
            End Get
            Set(ByVal Value As CMdnDsn)
                Me.myMdnDsn = Value
            End Set
        End Property

        Public Property FileSize() As String
            Get
                Return Me.myFileSize
            End Get
            Set(ByVal Value As String)
                Me.myFileSize = Value
            End Set
        End Property

        Public Property Report() As CIfaxPermanentReport
            Get
                Return Me.myReport
            End Get
            Set(ByVal Value As CIfaxPermanentReport)
                Me.myReport = Value
            End Set
        End Property

        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal Value As CIfaxModeCapability)
                Me.myMachineReceptionAbility = Value
            End Set
        End Property

        Public Property ContentTypeAddition() As String
            Get
                Return myContentTypeAddition
            End Get
            Set(ByVal Value As String)
                myContentTypeAddition = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Left empty because the field initializers already set every default.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region " Copy Function "

        ''' <summary>
        ''' Strings are immutable in .NET, so the four string members are assigned directly. The
        ''' three object members go through their own Copy, which keeps the new instance's children
        ''' separate from the source's as far as each Copy does.
        ''' </summary>
        Public Function Copy() As CPermanentIfax
            Dim objPermanentIfax As New CPermanentIfax

            With objPermanentIfax
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
                .ContentTypeAddition = Me.ContentTypeAddition
            End With

            Return objPermanentIfax
        End Function

#End Region

#Region "Function to Compare"

        ''' <summary>
        ''' String.Equals compares ordinally and is case-sensitive, so "off" and "Off" differ. If
        ''' any string field on either side is Nothing, the comparison throws instead of returning
        ''' False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            Dim objectInfo As CPermanentIfax

            With objInfo
                objectInfo = DirectCast(objInfo, CPermanentIfax)

                If Me.Enable.Equals(objectInfo.Enable) = False Then
                    Return False
                ElseIf Me.CharSet.Equals(objectInfo.CharSet) = False Then
                    Return False
                ElseIf Me.MaxResolutionSetting.Equals(objectInfo.MaxResolutionSetting) = False Then
                    Return False
                ElseIf Me.MdnDsn.Equals(objectInfo.MdnDsn) = False Then
                    Return False
                ElseIf Me.FileSize.Equals(objectInfo.FileSize) = False Then
                    Return False
                ElseIf Me.Report.Equals(objectInfo.Report) = False Then
                    Return False
                ElseIf Me.MachineReceptionAbility.Equals(objectInfo.MachineReceptionAbility) = False Then
                    Return False
                ElseIf Me.ContentTypeAddition.Equals(objectInfo.ContentTypeAddition) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

#Region "Use BackEnd"

        ''' <summary>
        ''' XmlIgnore keeps this out of the XML, and Enable carries the value. Setting True stores
        ''' CStr(True), which is "True". Reading it back gives CBool("True") = True. If the field
        ''' holds text CBool cannot convert, the getter throws InvalidCastException.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Also excluded from XML and backed by the ContentTypeAddition string.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsContentTypeAddition() As Boolean
            Get
                ' The getter has a side effect: Nothing or an empty string is written back as
                ' "Off". After this read, ContentTypeAddition and Equals see "Off" rather than the
                ' empty value.
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If

                ' Only the exact text "On" gives True. "on", "ON" or any other value gives False.
                If myContentTypeAddition.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)

                ' The setter writes only the two constants, so after a set the field always
                ' matches the getter's test.
                If Value = True Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If

            End Set
        End Property
#End Region

    End Class

#End Region

#Region "Image Adjust Class"

    ''' <summary>
    ''' This class has no XmlType attribute, so XmlSerializer uses the class name as the type name.
    ''' The three strings start as "", not Nothing, so Equals can compare them on a new instance.
    ''' </summary>
    Public Class CPermanentImageAdjust

        Private myDensityShift As New CDensityShift
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""

#Region " Properties "

        Public Property DensityShift() As CDensityShift
            Get
                Return Me.myDensityShift
            End Get
            Set(ByVal Value As CDensityShift)
                Me.myDensityShift = Value
            End Set
        End Property

        Public Property LevelType() As String
            Get
                Return Me.myLevelType
            End Get
            Set(ByVal Value As String)
                Me.myLevelType = Value
            End Set
        End Property

        Public Property AeLevel() As String
            Get
                Return Me.myAeLevel
            End Get
            Set(ByVal Value As String)
                Me.myAeLevel = Value
            End Set
        End Property

        Public Property AcsLevel() As String
            Get
                Return Me.myAcsLevel
            End Get
            Set(ByVal Value As String)
                Me.myAcsLevel = Value
            End Set
        End Property

#End Region

#Region "Function to Copy"

        ''' <summary>
        ''' DensityShift is copied through its own Copy, and the immutable strings are assigned
        ''' directly.
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust
            Dim objPermanentImageAdjust As New CPermanentImageAdjust

            With objPermanentImageAdjust
                .DensityShift = Me.DensityShift.Copy
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With

            Return objPermanentImageAdjust
        End Function

#End Region

#Region "Function to Compare"

        ''' <summary>
        ''' Compares DensityShift first, then the three strings ordinally and case-sensitively,
        ''' returning False at the first difference. Like the other overloads, it does not replace
        ''' Object.Equals, and objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean

            Dim objectInfo As CPermanentImageAdjust

            With objInfo
                ' The cast is to the same type and leaves the reference unchanged.
                objectInfo = DirectCast(objInfo, CPermanentImageAdjust)

                If Me.DensityShift.Equals(objectInfo.DensityShift) = False Then
                    Return False
                ElseIf Me.LevelType.Equals(objectInfo.LevelType) = False Then
                    Return False
                ElseIf Me.AeLevel.Equals(objectInfo.AeLevel) = False Then
                    Return False
                ElseIf Me.AcsLevel.Equals(objectInfo.AcsLevel) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

    End Class

#End Region

#Region "Network Fax"

    ''' <summary>
    ''' Groups the network fax report and setting objects. Both are created by field initializers,
    ''' so a new instance already has both children.
    ''' </summary>
    Public Class CPermanentNetworkFax

        Private myNetworkFaxReport As New CNetworkFaxReport
        Private myNetworkFaxSetting As New CNetworkFaxSetting

#Region " Property "

        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return Me.myNetworkFaxReport
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                Me.myNetworkFaxReport = Value
            End Set
        End Property

        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return Me.myNetworkFaxSetting
            End Get
            Set(ByVal Value As CNetworkFaxSetting)
                Me.myNetworkFaxSetting = Value
            End Set
        End Property

#End Region

#Region "Function To Copy"

        ''' <summary>
        ''' The result's two children come from each child's own Copy, not from the defaults the New
        ''' call created.
        ''' </summary>
        Public Function Copy() As CPermanentNetworkFax

            Dim objNetworkFax As New CPermanentNetworkFax

            With objNetworkFax
                .NetworkFaxReport = Me.NetworkFaxReport.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With

            Return objNetworkFax

        End Function

#End Region

#Region "Function To Compare"

        ''' <summary>
        ''' Returns False as soon as the report differs, and otherwise compares the setting. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean

            Dim objectInfo As CPermanentNetworkFax

            With objInfo
                objectInfo = DirectCast(objInfo, CPermanentNetworkFax)

                If Me.NetworkFaxReport.Equals(objectInfo.NetworkFaxReport) = False Then
                    Return False
                ElseIf Me.NetworkFaxSetting.Equals(objectInfo.NetworkFaxSetting) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

    End Class

#End Region

#Region " Power "

    ''' <summary>
    ''' The XML type name is "Power". SavePowerKey names which saving mode is chosen, using one of
    ''' the two constants below.
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute(TypeName:="Power")> _
    Public Class CPower

        Private myLowPower As CLowPower
        Private mySleepMode As CSleepMode
        ''' <summary>
        ''' This field has no initializer. It gets its value only in the constructor, where it
        ''' defaults to SavePowerKey_LowPower.
        ''' </summary>
        Private mySavePowerKey As String
        ''' <summary>
        ''' These are the two values the power-saving key is meant to take. The SavePowerKey setter
        ''' accepts any string, including Nothing.
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        Public Property LowPower() As CLowPower
            Get
                Return Me.myLowPower
            End Get
            Set(ByVal Value As CLowPower)
                Me.myLowPower = Value
            End Set
        End Property

        Public Property SleepMode() As CSleepMode
            Get
                Return Me.mySleepMode
            End Get
            Set(ByVal Value As CSleepMode)
                Me.mySleepMode = Value
            End Set
        End Property

        Public Property SavePowerKey() As String
            Get
                Return Me.mySavePowerKey
            End Get
            Set(ByVal Value As String)
                Me.mySavePowerKey = Value
            End Set
        End Property

        ''' <summary>
        ''' Creates both mode objects and picks low power, so Copy and Equals find every member set
        ''' on a new instance.
        ''' </summary>
        Sub New()
            myLowPower = New CLowPower
            mySleepMode = New CSleepMode
            mySavePowerKey = SavePowerKey_LowPower
        End Sub


#Region "Copy"

        ''' <summary>
        ''' Copy function.
        ''' </summary>
        Public Function Copy() As CPower
            ' The two mode objects are copied through their own Copy, and the key string is
            ' assigned directly.
            Dim objPower As New CPower

            With objPower
                .LowPower = Me.LowPower.Copy
                .SleepMode = Me.SleepMode.Copy
                .SavePowerKey = Me.SavePowerKey
            End With
            Return objPower
        End Function

#End Region


        Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean
            ' This overload uses no With block but follows the same rules as the others. The cast
            ' is a no-op, a Nothing argument throws at the first member access, and a Nothing
            ' SavePowerKey on this instance also throws.
            Dim objectInfo As CPower = DirectCast(objInfo, CPower)

            ' The order is low power, sleep mode, then the key text. The key is compared
            ' case-sensitively, so "lowpower" does not match "LowPower".
            If Me.LowPower.Equals(objectInfo.LowPower) = False Then
                Return False
            ElseIf Me.SleepMode.Equals(objectInfo.SleepMode) = False Then
                Return False
            ElseIf Me.SavePowerKey.Equals(objectInfo.SavePowerKey) = False Then
                Return False
            End If

            Return True
        End Function

    End Class

#End Region

End Namespace
