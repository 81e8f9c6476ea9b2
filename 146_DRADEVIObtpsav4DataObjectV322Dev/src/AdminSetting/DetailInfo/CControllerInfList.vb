' Bundles three collections, each created at construction and exposed through a property whose
' getter and setter pass the reference through unchanged. Copy builds a new instance from each
' collection's own Copy. Equals compares the three collections in order and returns False at the
' first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' XmlSerializer writes this type under the given XML namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

#Region "Variables"
        Private myControllerDetailList As New CControllerDetailCollection
        Private myReportPrintList As New CReportPrintCollection
        Private myPdlInfoList As New CPdlInfoCollection
#End Region

#Region "Properties"
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal Value As CControllerDetailCollection)
                myControllerDetailList = Value
            End Set
        End Property


        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal Value As CReportPrintCollection)
                myReportPrintList = Value
            End Set
        End Property

        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal Value As CPdlInfoCollection)
                myPdlInfoList = Value
            End Set
        End Property

#End Region

#Region "Functions"

        ''' <summary>
        ''' A NullReferenceException is raised if any collection was set to Nothing.
        ''' </summary>
        Public Function Copy() As CControllerInfList
            Dim objCopy As New CControllerInfList
            With objCopy
                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo and all three collections must be non-Nothing. The result depends on what each
        ''' collection's own Equals compares.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            With objInfo
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then Return False
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then Return False
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then Return False
            End With
            Return True
        End Function

#End Region
    End Class

End Namespace
