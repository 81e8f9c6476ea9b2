' Holds three collection-valued sections of controller information as one XML-serializable object,
' each field starting as a new collection so a fresh or partly deserialized instance has no
' Nothing there. Copy builds a new instance and fills each section from that collection's own
' Copy. Equals compares the three sections in turn and stops at the first that differs. Both need
' all three properties to be non-Nothing, since the setters accept any value.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

#Region "Declaration of variable"
        Private myControllerDetailList As New CControllerDetailCollection
        Private myReportPrintList As New CReportPrintCollection
        Private myPdlInfoList As New CPdlInfoCollection
#End Region

#Region "Definition of Property"
        Public Property ControllerDetailList() As CControllerDetailCollection
            Set(ByVal Value As CControllerDetailCollection)
                myControllerDetailList = Value
            End Set
            Get
                Return myControllerDetailList
            End Get
        End Property

        Public Property ReportPrintList() As CReportPrintCollection
            Set(ByVal Value As CReportPrintCollection)
                myReportPrintList = Value
            End Set
            Get
                Return myReportPrintList
            End Get
        End Property

        Public Property PdlInfoList() As CPdlInfoCollection
            Set(ByVal Value As CPdlInfoCollection)
                myPdlInfoList = Value
            End Set
            Get
                Return myPdlInfoList
            End Get
        End Property
#End Region

#Region "Definition of Method"
        Public Function Copy() As CControllerInfList
            Dim newObj As New CControllerInfList
            With newObj
                ' Each section is copied through its own Copy method, so those methods decide how
                ' deep the copy goes.
                .ControllerDetailList = Me.ControllerDetailList.Copy()
                .ReportPrintList = Me.ReportPrintList.Copy()
                .PdlInfoList = Me.PdlInfoList.Copy()
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' This is Overloads, not Overrides, so it is chosen only when the argument is typed as
        ''' CControllerInfList; calls through Object still use reference equality. objInfo must not
        ''' be Nothing, because its members are read straight away.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            With objInfo
                If (Me.ControllerDetailList.Equals(.ControllerDetailList) = False) Then Return False
                If (Me.ReportPrintList.Equals(.ReportPrintList) = False) Then Return False
                If (Me.PdlInfoList.Equals(.PdlInfoList) = False) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class


End Namespace
