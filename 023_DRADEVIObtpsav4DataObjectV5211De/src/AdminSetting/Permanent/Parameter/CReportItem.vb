' Holds one string per device report condition, eighteen in all. The conditions run from paper-out
' and jams, through job completion, to the replacement time of each consumable unit. Copy assigns
' all eighteen to a new instance. Equals checks them in the same order and returns False at the
' first ordinal mismatch. The field list, the Copy block and the Equals block therefore have to
' stay in step whenever a condition is added or removed.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    Public Class CReportItem
        ''' <summary>
        ''' Every condition field starts as the empty string, not as COMMON_ON or COMMON_OFF. A
        ''' fresh instance holds neither constant until a caller assigns one, and it equals another
        ''' fresh instance.
        ''' </summary>
        Private myNoPaper As String = ""
        ' 用紙がありません
        Private myJam As String = ""
        ' 紙詰まり
        Private myMaintenance As String = ""
        ' メンテナンスをしてください
        Private myNoToner As String = ""
        ' トナーがありません
        Private myServiceCall As String = ""
        ' サービスコール
        Private myJobDone As String = ""
        ' ジョブが完了しました
        Private myUnCompletedJob As String = ""
        ' 未完了のジョブがあります
        Private myWasteTonerBoxFull As String = ""
        ' 廃トナーボックスが満杯です
        Private myImagingUnitLife As String = ""
        ' イメージングユニットの取替時期です
        Private myFuserUnitLife As String = ""
        ' 定着ユニットの取替時期です
        Private myTransferRollerUnitLife As String = ""
        ' 転写ローラーユニットの取替時期です
        Private myTransferBeltUnitLife As String = ""
        ' 転写ベルトユニットの取替時期です
        Private myCleanerOzonFilterLife As String = ""
        ' クリーンオゾンフィルターの取替時期です
        Private myDrumCartridgeLife As String = ""
        ' ドラムカートリッジの取替時期です
        Private myDeveloperCartridgeLife As String = ""
        ' 現像器カートリッジの取替時期です
        Private myDeveloperLife As String = ""
        ' 現像器の取替時期です
        Private myOzonFilterLife As String = ""
        ' オゾンフィルターの取替時期です
        Private myDustPaperCleanerLife As String = ""            ' 紙粉クリーナーの取替時期です

        ''' <summary>
        ''' COMMON_ON and COMMON_OFF supply the texts "On" and "Off". Equals compares ordinally, so
        ''' a field holding "on" would not match one set to COMMON_ON.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' This property and the ones after it are plain wrappers with no validation, so any string
        ''' can be stored, including Nothing. A Nothing field makes Equals throw
        ''' NullReferenceException when this instance is the receiver.
        ''' </summary>
        Public Property NoPaper() As String
            Get
                Return (Me.myNoPaper)
            End Get
            Set(ByVal Value As String)
                Me.myNoPaper = Value
            End Set
        End Property

        Public Property Jam() As String
            Get
                Return (Me.myJam)
            End Get
            Set(ByVal Value As String)
                Me.myJam = Value
            End Set
        End Property

        Public Property Maintenance() As String
            Get
                Return (Me.myMaintenance)
            End Get
            Set(ByVal Value As String)
                Me.myMaintenance = Value
            End Set
        End Property

        Public Property NoToner() As String
            Get
                Return (Me.myNoToner)
            End Get
            Set(ByVal Value As String)
                Me.myNoToner = Value
            End Set
        End Property

        Public Property ServiceCall() As String
            Get
                Return (Me.myServiceCall)
            End Get
            Set(ByVal Value As String)
                Me.myServiceCall = Value
            End Set
        End Property

        Public Property JobDone() As String
            Get
                Return (Me.myJobDone)
            End Get
            Set(ByVal Value As String)
                Me.myJobDone = Value
            End Set
        End Property

        Public Property UnCompletedJob() As String
            Get
                Return (Me.myUnCompletedJob)
            End Get
            Set(ByVal Value As String)
                Me.myUnCompletedJob = Value
            End Set
        End Property

        Public Property WasteTonerBoxFull() As String
            Get
                Return (Me.myWasteTonerBoxFull)
            End Get
            Set(ByVal Value As String)
                Me.myWasteTonerBoxFull = Value
            End Set
        End Property

        Public Property ImagingUnitLife() As String
            Get
                Return (Me.myImagingUnitLife)
            End Get
            Set(ByVal Value As String)
                Me.myImagingUnitLife = Value
            End Set
        End Property

        Public Property FuserUnitLife() As String
            Get
                Return (Me.myFuserUnitLife)
            End Get
            Set(ByVal Value As String)
                Me.myFuserUnitLife = Value
            End Set
        End Property

        Public Property TransferRollerUnitLife() As String
            Get
                Return (Me.myTransferRollerUnitLife)
            End Get
            Set(ByVal Value As String)
                Me.myTransferRollerUnitLife = Value
            End Set
        End Property

        Public Property TransferBeltUnitLife() As String
            Get
                Return (Me.myTransferBeltUnitLife)
            End Get
            Set(ByVal Value As String)
                Me.myTransferBeltUnitLife = Value
            End Set
        End Property

        Public Property CleanerOzonFilterLife() As String
            Get
                Return (Me.myCleanerOzonFilterLife)
            End Get
            Set(ByVal Value As String)
                Me.myCleanerOzonFilterLife = Value
            End Set
        End Property

        Public Property DrumCartridgeLife() As String
            Get
                Return (Me.myDrumCartridgeLife)
            End Get
            Set(ByVal Value As String)
                Me.myDrumCartridgeLife = Value
            End Set
        End Property

        Public Property DeveloperCartridgeLife() As String
            Get
                Return (Me.myDeveloperCartridgeLife)
            End Get
            Set(ByVal Value As String)
                Me.myDeveloperCartridgeLife = Value
            End Set
        End Property

        Public Property DeveloperLife() As String
            Get
                Return (Me.myDeveloperLife)
            End Get
            Set(ByVal Value As String)
                Me.myDeveloperLife = Value
            End Set
        End Property

        Public Property OzonFilterLife() As String
            Get
                Return (Me.myOzonFilterLife)
            End Get
            Set(ByVal Value As String)
                Me.myOzonFilterLife = Value
            End Set
        End Property

        Public Property DustPaperCleanerLife() As String
            Get
                Return (Me.myDustPaperCleanerLife)
            End Get
            Set(ByVal Value As String)
                Me.myDustPaperCleanerLife = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings are immutable, so assigning each one is a complete copy, and the new instance
        ''' shares no mutable state with this one.
        ''' </summary>
        Public Function Copy() As CReportItem
            Dim objNew As New CReportItem       ' Create Instance


            ' The assignments follow the field order, which makes it easy to see that none of the
            ' eighteen is skipped.
            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  

                ' My Class members copy
                .NoPaper = Me.NoPaper
                .Jam = Me.Jam
                .Maintenance = Me.Maintenance
                .NoToner = Me.NoToner
                .ServiceCall = Me.ServiceCall
                .JobDone = Me.JobDone
                .UnCompletedJob = Me.UnCompletedJob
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
                ' DustPaperCleanerLife is the last field in both this block and Equals. A new
                ' condition needs a line here and a matching check in Equals.
                .DustPaperCleanerLife = Me.DustPaperCleanerLife
            End With

            Return (objNew)
            ' Return new object
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, or the first .NoPaper read throws NullReferenceException.
        ''' Checks run top to bottom and stop at the first difference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CReportItem) As Boolean
            With objInfo
                ' Example: if only Jam differs, NoPaper passes, Jam fails, and the remaining
                ' sixteen fields are never read.
                If (Me.NoPaper.Equals(.NoPaper) = False) Then Return (False)
                If (Me.Jam.Equals(.Jam) = False) Then Return (False)
                If (Me.Maintenance.Equals(.Maintenance) = False) Then Return (False)
                If (Me.NoToner.Equals(.NoToner) = False) Then Return (False)
                If (Me.ServiceCall.Equals(.ServiceCall) = False) Then Return (False)

                ' The blank lines only group the checks visually. Every field in every group must
                ' match for True.
                If (Me.JobDone.Equals(.JobDone) = False) Then Return (False)
                If (Me.UnCompletedJob.Equals(.UnCompletedJob) = False) Then Return (False)
                If (Me.WasteTonerBoxFull.Equals(.WasteTonerBoxFull) = False) Then Return (False)
                If (Me.ImagingUnitLife.Equals(.ImagingUnitLife) = False) Then Return (False)
                If (Me.FuserUnitLife.Equals(.FuserUnitLife) = False) Then Return (False)

                ' The unit-life checks continue here, and a mismatch in any of them returns False
                ' just like the earlier groups.
                If (Me.TransferRollerUnitLife.Equals(.TransferRollerUnitLife) = False) Then Return (False)
                If (Me.TransferBeltUnitLife.Equals(.TransferBeltUnitLife) = False) Then Return (False)
                If (Me.CleanerOzonFilterLife.Equals(.CleanerOzonFilterLife) = False) Then Return (False)
                If (Me.DrumCartridgeLife.Equals(.DrumCartridgeLife) = False) Then Return (False)
                If (Me.DeveloperCartridgeLife.Equals(.DeveloperCartridgeLife) = False) Then Return (False)

                ' The last three checks finish the eighteen. Reaching the Return below means every
                ' field matched exactly, including letter case.
                If (Me.DeveloperLife.Equals(.DeveloperLife) = False) Then Return (False)
                If (Me.OzonFilterLife.Equals(.OzonFilterLife) = False) Then Return (False)
                If (Me.DustPaperCleanerLife.Equals(.DustPaperCleanerLife) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function

    End Class
End Namespace
