' Holds twenty-one string settings, one per condition named by its property, each stored as text
' with an empty default. Callers read and write them through plain properties. Copy produces a new
' instance with every value transferred, and Equals compares every value one by one. Copy and
' Equals each list all twenty-one properties by hand, so a new field must be added to both, or
' copies and comparisons will leave it out. COMMON_ON and COMMON_OFF give the text values "On" and
' "Off", but no setter restricts a property to them.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CReportItem
    #Region "Member Variable"
        ''' <summary>
        ''' Every field starts as an empty string rather than Nothing, so a freshly constructed
        ''' instance can be compared with Equals without a null check; that holds until a setter
        ''' stores Nothing.
        ''' </summary>
        Private myNoPaper As String = ""
        Private myJam As String = ""
        Private myMaintenance As String = ""
        Private myNoStaple As String = ""
        Private myNoToner As String = ""
        Private myOutputFull As String = ""
        Private myServiceCall As String = ""
        Private myJobDone As String = ""
        Private myUnCompletedJob As String = ""
        Private myPunchDustFull As String = ""
        Private myWasteTonerBoxFull As String = ""
        ''' <summary>
        ''' The Life fields from here on share the same storage and empty default, and their order
        ''' matches the order used in Copy and Equals.
        ''' </summary>
        Private myImagingUnitLife As String = ""
        Private myFuserUnitLife As String = ""
        Private myTransferRollerUnitLife As String = ""
        Private myTransferBeltUnitLife As String = ""
        Private myCleanerOzonFilterLife As String = ""
        Private myDrumCartridgeLife As String = ""
        Private myDeveloperCartridgeLife As String = ""
        Private myDeveloperLife As String = ""
        Private myOzonFilterLife As String = ""
        Private myDustPaperCleanerLife As String = ""
        ''' <summary>
        ''' Public constants let callers write "On" or "Off" without literals; because Equals is
        ''' case-sensitive, "on" stored in a property will not equal "On".
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

    #End Region

    #Region "Property Set/Get"
        ''' <summary>No Paper</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property NoPaper() As String
            Get
                ' Returns the stored text unchanged; an empty string means the value was either
                ' never set or set to an empty string.
                Return myNoPaper
            End Get
            Set(ByVal value As String)
                ' Setters in this class do no validation and no trimming, so whatever string
                ' arrives, including Nothing, is what Copy transfers and Equals compares.
                myNoPaper = value
            End Set
        End Property

        ''' <summary>Jam</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property Jam() As String
            Get
                Return myJam
            End Get
            Set(ByVal value As String)
                myJam = value
            End Set
        End Property

        ''' <summary>Maintenance</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property Maintenance() As String
            Get
                Return myMaintenance
            End Get
            Set(ByVal value As String)
                myMaintenance = value
            End Set
        End Property

        ''' <summary>No Staple</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property NoStaple() As String
            Get
                Return myNoStaple
            End Get
            Set(ByVal value As String)
                myNoStaple = value
            End Set
        End Property

        ''' <summary>No Toner</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property NoToner() As String
            Get
                Return myNoToner
            End Get
            Set(ByVal value As String)
                myNoToner = value
            End Set
        End Property

        ''' <summary>Output Full</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property OutputFull() As String
            Get
                Return myOutputFull
            End Get
            Set(ByVal value As String)
                myOutputFull = value
            End Set
        End Property

        ''' <summary>Service Call</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property ServiceCall() As String
            Get
                Return myServiceCall
            End Get
            Set(ByVal value As String)
                myServiceCall = value
            End Set
        End Property

        ''' <summary>Job Done</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property JobDone() As String
            Get
                Return myJobDone
            End Get
            Set(ByVal value As String)
                ' Like every property here, JobDone is a read-write String so that XmlSerializer,
                ' guided by the XmlType attribute on the class, can write it out and read it back
                ' as an element.
                myJobDone = value
            End Set
        End Property

        ''' <summary>UnCompleted Job</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property UnCompletedJob() As String
            Get
                Return myUnCompletedJob
            End Get
            Set(ByVal value As String)
                myUnCompletedJob = value
            End Set
        End Property

        ''' <summary>PunchDustFull</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property PunchDustFull() As String
            Get
                Return myPunchDustFull
            End Get
            Set(ByVal value As String)
                myPunchDustFull = value
            End Set
        End Property

        ''' <summary>WasteTonerBoxFull</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property WasteTonerBoxFull() As String
            Get
                Return myWasteTonerBoxFull
            End Get
            Set(ByVal value As String)
                myWasteTonerBoxFull = value
            End Set
        End Property

        ''' <summary>Imaging Unit Life</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property ImagingUnitLife() As String
            Get
                Return myImagingUnitLife
            End Get
            Set(ByVal value As String)
                ' Nothing here converts this text to a number or flag, so any interpretation of
                ' the Life values is left to the caller.
                myImagingUnitLife = value
            End Set
        End Property

        ''' <summary>Fuser Unit Life</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property FuserUnitLife() As String
            Get
                Return myFuserUnitLife
            End Get
            Set(ByVal value As String)
                myFuserUnitLife = value
            End Set
        End Property

        ''' <summary>Transfer Roller Unit Life</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property TransferRollerUnitLife() As String
            Get
                Return myTransferRollerUnitLife
            End Get
            Set(ByVal value As String)
                myTransferRollerUnitLife = value
            End Set
        End Property

        ''' <summary>Transfer Belt Unit Life</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property TransferBeltUnitLife() As String
            Get
                Return myTransferBeltUnitLife
            End Get
            Set(ByVal value As String)
                myTransferBeltUnitLife = value
            End Set
        End Property

        ''' <summary>Cleaner Ozon Filter Life</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property CleanerOzonFilterLife() As String
            Get
                Return myCleanerOzonFilterLife
            End Get
            Set(ByVal value As String)
                myCleanerOzonFilterLife = value
            End Set
        End Property

        ''' <summary>Drum Cartridge Life</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property DrumCartridgeLife() As String
            Get
                Return myDrumCartridgeLife
            End Get
            Set(ByVal value As String)
                myDrumCartridgeLife = value
            End Set
        End Property

        ''' <summary>Developer Cartridge Life</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property DeveloperCartridgeLife() As String
            Get
                Return myDeveloperCartridgeLife
            End Get
            Set(ByVal value As String)
                myDeveloperCartridgeLife = value
            End Set
        End Property

        ''' <summary>Developer Life</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property DeveloperLife() As String
            Get
                Return myDeveloperLife
            End Get
            Set(ByVal value As String)
                myDeveloperLife = value
            End Set
        End Property

        ''' <summary>Ozon Filter Life</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property OzonFilterLife() As String
            Get
                Return myOzonFilterLife
            End Get
            Set(ByVal value As String)
                myOzonFilterLife = value
            End Set
        End Property

        ''' <summary>Dust Paper Cleaner Life</summary>
        ''' <value>String型の設定値</value>
        ''' <returns>String型の設定値</returns>
        Public Property DustPaperCleanerLife() As String
            Get
                Return myDustPaperCleanerLife
            End Get
            Set(ByVal value As String)
                ' This is the last property, and Copy and Equals end with it too, so keeping the
                ' three lists in the same order makes a missing entry easy to spot.
                myDustPaperCleanerLife = value
            End Set
        End Property
    #End Region

    #Region " Method "
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 自身のコピーを作成する
        ''' </summary>
        ''' 
        ''' <returns>コピーされたインスタンス</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CReportItem
            ' Creates the target through the default constructor, so every field starts empty and
            ' is then overwritten by the value from this instance.
            Dim rtn As New CReportItem

            ' Inside the With block the left side of each assignment is the new object and the
            ' right side is this instance's property, so values flow one way, from Me to rtn.
            With rtn

                ' String instances are shared, not duplicated; since strings are immutable, later
                ' setter calls on either object do not affect the other.
                .NoPaper = NoPaper
                .Jam = Jam
                .Maintenance = Maintenance
                .NoStaple = NoStaple
                .NoToner = NoToner
                .OutputFull = OutputFull
                .ServiceCall = ServiceCall
                .JobDone = JobDone
                .UnCompletedJob = UnCompletedJob
                .PunchDustFull = PunchDustFull
                .WasteTonerBoxFull = WasteTonerBoxFull
                .ImagingUnitLife = ImagingUnitLife
                .FuserUnitLife = FuserUnitLife
                .TransferRollerUnitLife = TransferRollerUnitLife
                .TransferBeltUnitLife = TransferBeltUnitLife
                .CleanerOzonFilterLife = CleanerOzonFilterLife
                .DrumCartridgeLife = DrumCartridgeLife
                .DeveloperCartridgeLife = DeveloperCartridgeLife
                .DeveloperLife = DeveloperLife
                .OzonFilterLife = OzonFilterLife
                ' A property omitted from this list would keep the empty default in the copy, and
                ' Equals would then report the copy as different whenever the original held a
                ' value.
                .DustPaperCleanerLife = DustPaperCleanerLife

            End With
            ' The result is a separate object: rtn Is Me is False while rtn.Equals(Me) is True,
            ' provided no property is Nothing.
            Return rtn
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' プロパティの値を評価し、一致している場合trueが返る
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' 
        ''' <returns>"objInfo"と一致するか</returns>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CReportItem) As Boolean
            ' Overloads adds this typed version beside Object.Equals(Object) without overriding
            ' it, so calls through an Object reference, and collections that use Object.Equals,
            ' still compare references. Passing Nothing raises NullReferenceException at the first
            ' member access inside the With block.
            With objInfo
                ' Each check calls String.Equals on this instance's value, so it is ordinal and
                ' case-sensitive: Jam = "On" here and "on" there returns False. A Nothing on this
                ' side throws, and a Nothing on objInfo's side just returns False.
                If Not NoPaper.Equals(.NoPaper) Then Return False
                If Not Jam.Equals(.Jam) Then Return False
                If Not Maintenance.Equals(.Maintenance) Then Return False
                If Not NoStaple.Equals(.NoStaple) Then Return False
                If Not NoToner.Equals(.NoToner) Then Return False
                If Not OutputFull.Equals(.OutputFull) Then Return False
                If Not ServiceCall.Equals(.ServiceCall) Then Return False
                If Not JobDone.Equals(.JobDone) Then Return False
                If Not UnCompletedJob.Equals(.UnCompletedJob) Then Return False
                If Not PunchDustFull.Equals(.PunchDustFull) Then Return False
                ' Checks stop at the first mismatch; for example, if only WasteTonerBoxFull
                ' differs, eleven comparisons run and the method returns False here without
                ' looking at the Life properties.
                If Not WasteTonerBoxFull.Equals(.WasteTonerBoxFull) Then Return False
                If Not ImagingUnitLife.Equals(.ImagingUnitLife) Then Return False
                If Not FuserUnitLife.Equals(.FuserUnitLife) Then Return False
                If Not TransferRollerUnitLife.Equals(.TransferRollerUnitLife) Then Return False
                If Not TransferBeltUnitLife.Equals(.TransferBeltUnitLife) Then Return False
                If Not CleanerOzonFilterLife.Equals(.CleanerOzonFilterLife) Then Return False
                If Not DrumCartridgeLife.Equals(.DrumCartridgeLife) Then Return False
                If Not DeveloperCartridgeLife.Equals(.DeveloperCartridgeLife) Then Return False
                If Not DeveloperLife.Equals(.DeveloperLife) Then Return False
                If Not OzonFilterLife.Equals(.OzonFilterLife) Then Return False
                ' DustPaperCleanerLife is the twenty-first and last comparison; a property missing
                ' from this list would be ignored, letting two different objects compare equal.
                If Not DustPaperCleanerLife.Equals(.DustPaperCleanerLife) Then Return False
            End With
            ' Reached only when all twenty-one values match, for example between an instance and
            ' the result of its own Copy.
            Return True
        End Function
    #End Region
    End Class
End Namespace
