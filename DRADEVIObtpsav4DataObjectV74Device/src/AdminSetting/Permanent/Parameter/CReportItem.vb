Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' One string per notification item, twenty-one in all, each copied and compared individually.
    ''' Adding a field means updating the constructor, Copy and Equals together, or copies and
    ''' comparisons silently miss it.
    ''' </summary>
    Public Class CReportItem

#Region "Constants"

        ''' <summary>
        ''' Comparison is ordinal, so only these exact spellings match them; "ON" or "on" would not.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region " Members "

        Private myNoPaper As String
        Private myJam As String
        Private myMaintenance As String
        Private myNoStaple As String
        Private myNoToner As String
        Private myOutputFull As String
        Private myServiceCall As String
        Private myJobDone As String
        Private myUnCompletedJob As String
        Private myPunchDustFull As String
        Private myWasteTonerBoxFull As String
        Private myImagingUnitLife As String
        Private myFuserUnitLife As String
        Private myTransferRollerUnitLife As String
        Private myTransferBeltUnitLife As String
        Private myCleanerOzonFilterLife As String
        Private myDrumCartridgeLife As String
        Private myDeveloperCartridgeLife As String
        Private myDeveloperLife As String
        Private myOzonFilterLife As String
        Private myDustPaperCleanerLife As String

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Every item starts as "" rather than Nothing or COMMON_OFF, so an item never set compares
        ''' unequal to one set to Off. Leaving any field Nothing would make Equals throw.
        ''' </summary>
        Public Sub New()
            myNoPaper = ""
            myJam = ""
            myMaintenance = ""
            myNoStaple = ""
            myNoToner = ""
            myOutputFull = ""
            myServiceCall = ""
            myJobDone = ""
            myUnCompletedJob = ""
            myPunchDustFull = ""
            myWasteTonerBoxFull = ""
            myImagingUnitLife = ""
            myFuserUnitLife = ""
            myTransferRollerUnitLife = ""
            myTransferBeltUnitLife = ""
            myCleanerOzonFilterLife = ""
            myDrumCartridgeLife = ""
            myDeveloperCartridgeLife = ""
            myDeveloperLife = ""
            myOzonFilterLife = ""
            myDustPaperCleanerLife = ""
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' The setter accepts any string; nothing here limits it to COMMON_ON or COMMON_OFF.
        ''' </summary>
        Public Property NoPaper() As String
            Get
                Return Me.myNoPaper
            End Get
            Set(ByVal Value As String)
                Me.myNoPaper = Value
            End Set
        End Property

        Public Property Jam() As String
            Get
                Return Me.myJam
            End Get
            Set(ByVal Value As String)
                Me.myJam = Value
            End Set
        End Property

        Public Property Maintenance() As String
            Get
                Return Me.myMaintenance
            End Get
            Set(ByVal Value As String)
                Me.myMaintenance = Value
            End Set
        End Property

        Public Property NoStaple() As String
            Get
                Return Me.myNoStaple
            End Get
            Set(ByVal Value As String)
                Me.myNoStaple = Value
            End Set
        End Property

        Public Property NoToner() As String
            Get
                Return Me.myNoToner
            End Get
            Set(ByVal Value As String)
                Me.myNoToner = Value
            End Set
        End Property

        Public Property OutputFull() As String
            Get
                Return Me.myOutputFull
            End Get
            Set(ByVal Value As String)
                Me.myOutputFull = Value
            End Set
        End Property

        Public Property ServiceCall() As String
            Get
                Return Me.myServiceCall
            End Get
            Set(ByVal Value As String)
                Me.myServiceCall = Value
            End Set
        End Property

        Public Property JobDone() As String
            Get
                Return Me.myJobDone
            End Get
            Set(ByVal Value As String)
                Me.myJobDone = Value
            End Set
        End Property

        Public Property UnCompletedJob() As String
            Get
                Return Me.myUnCompletedJob
            End Get
            Set(ByVal Value As String)
                Me.myUnCompletedJob = Value
            End Set
        End Property

        Public Property PunchDustFull() As String
            Get
                Return Me.myPunchDustFull
            End Get
            Set(ByVal Value As String)
                Me.myPunchDustFull = Value
            End Set
        End Property

        Public Property WasteTonerBoxFull() As String
            Get
                Return Me.myWasteTonerBoxFull
            End Get
            Set(ByVal Value As String)
                Me.myWasteTonerBoxFull = Value
            End Set
        End Property

        Public Property ImagingUnitLife() As String
            Get
                Return Me.myImagingUnitLife
            End Get
            Set(ByVal Value As String)
                Me.myImagingUnitLife = Value
            End Set
        End Property

        Public Property FuserUnitLife() As String
            Get
                Return Me.myFuserUnitLife
            End Get
            Set(ByVal Value As String)
                Me.myFuserUnitLife = Value
            End Set
        End Property

        Public Property TransferRollerUnitLife() As String
            Get
                Return Me.myTransferRollerUnitLife
            End Get
            Set(ByVal Value As String)
                Me.myTransferRollerUnitLife = Value
            End Set
        End Property

        Public Property TransferBeltUnitLife() As String
            Get
                Return Me.myTransferBeltUnitLife
            End Get
            Set(ByVal Value As String)
                Me.myTransferBeltUnitLife = Value
            End Set
        End Property

        Public Property CleanerOzonFilterLife() As String
            Get
                Return Me.myCleanerOzonFilterLife
            End Get
            Set(ByVal Value As String)
                Me.myCleanerOzonFilterLife = Value
            End Set
        End Property

        Public Property DrumCartridgeLife() As String
            Get
                Return Me.myDrumCartridgeLife
            End Get
            Set(ByVal Value As String)
                Me.myDrumCartridgeLife = Value
            End Set
        End Property

        Public Property DeveloperCartridgeLife() As String
            Get
                Return Me.myDeveloperCartridgeLife
            End Get
            Set(ByVal Value As String)
                Me.myDeveloperCartridgeLife = Value
            End Set
        End Property

        Public Property DeveloperLife() As String
            Get
                Return Me.myDeveloperLife
            End Get
            Set(ByVal Value As String)
                Me.myDeveloperLife = Value
            End Set
        End Property

        Public Property OzonFilterLife() As String
            Get
                Return Me.myOzonFilterLife
            End Get
            Set(ByVal Value As String)
                Me.myOzonFilterLife = Value
            End Set
        End Property

        Public Property DustPaperCleanerLife() As String
            Get
                Return Me.myDustPaperCleanerLife
            End Get
            Set(ByVal Value As String)
                Me.myDustPaperCleanerLife = Value
            End Set
        End Property

#End Region

#Region " Methods "


#Region " Copy "

        ''' <summary>
        ''' A field-by-field copy; the strings are immutable, so the result shares no mutable state.
        ''' This list must name the same twenty-one items as the members.
        ''' </summary>
        Public Function Copy() As CReportItem
            Dim objCopy As New CReportItem

            With objCopy
                .NoPaper = Me.NoPaper
                .Jam = Me.Jam
                .Maintenance = Me.Maintenance
                .NoStaple = Me.NoStaple
                .NoToner = Me.NoToner
                .OutputFull = Me.OutputFull
                .ServiceCall = Me.ServiceCall
                .JobDone = Me.JobDone
                .UnCompletedJob = Me.UnCompletedJob
                .PunchDustFull = Me.PunchDustFull
                .WasteTonerBoxFull = Me.WasteTonerBoxFull
                .ImagingUnitLife = Me.ImagingUnitLife
                .FuserUnitLife = Me.FuserUnitLife
                .TransferRollerUnitLife = Me.TransferRollerUnitLife
                .TransferBeltUnitLife = Me.TransferBeltUnitLife
                .CleanerOzonFilterLife = Me.CleanerOzonFilterLife
                .DrumCartridgeLife = Me.DrumCartridgeLife
                .DeveloperCartridgeLife = Me.DeveloperCartridgeLife
                .DeveloperLife = Me.DeveloperLife
                .OzonFilterLife = Me.OzonFilterLife
                .DustPaperCleanerLife = Me.DustPaperCleanerLife
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' Checks run in declaration order and return False at the first mismatch. objInfo must not
        ''' be Nothing, and a field set to Nothing on this instance throws when its turn comes,
        ''' while a Nothing field on objInfo just compares unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CReportItem) As Boolean

            With objInfo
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
                If Not DustPaperCleanerLife.Equals(.DustPaperCleanerLife) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

End Namespace
