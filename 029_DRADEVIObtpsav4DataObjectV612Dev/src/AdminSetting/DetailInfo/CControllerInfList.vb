' Groups three detail collections (controller details, report prints and Pdl info) for XML
' serialization, each starting as a new empty collection. Copy and Equals each call the matching
' method on all three collections in the same fixed order, so every property must hold an object
' before either is called.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
''' <summary>
''' Puts the XML type in the DetailInfo namespace; its elements come from the three public
''' read-write properties.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.DetailInfo")> _
Public Class CControllerInfList

    Private myControllerDetailList As New CControllerDetailCollection()
    Private myReportPrintList As New CReportPrintCollection()
    Private myPdlInfoList As New CPdlInfoCollection()

    Public Property ControllerDetailList() As CControllerDetailCollection
        Get
            Return Me.myControllerDetailList
        End Get
        Set(ByVal value As CControllerDetailCollection)
            Me.myControllerDetailList = value
        End Set
    End Property
    Public Property ReportPrintList() As CReportPrintCollection
        Get
            Return Me.myReportPrintList
        End Get
        Set(ByVal value As CReportPrintCollection)
            Me.myReportPrintList = value
        End Set
    End Property
    Public Property PdlInfoList() As CPdlInfoCollection
        Get
            Return Me.myPdlInfoList
        End Get
        Set(ByVal value As CPdlInfoCollection)
            Me.myPdlInfoList = value
        End Set
    End Property

    ''' <summary>
    ''' The new holder's default collections are replaced at once by the results of each
    ''' collection's own Copy; how deep that copy goes depends on those Copy methods.
    ''' </summary>
    Public Function Copy() As CControllerInfList
        Dim Info As New CControllerInfList()

        With Info
            .ControllerDetailList = Me.ControllerDetailList.Copy()
            .ReportPrintList = Me.ReportPrintList.Copy()
            .PdlInfoList = Me.PdlInfoList.Copy()
        End With

        Return Info
    End Function
    ''' <summary>
    ''' Checks details, then report prints, then Pdl info, and returns False at the first collection
    ''' that differs. objInfo must not be Nothing, since its members are read inside the With block.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
        With objInfo
            If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then Return False
            If Not Me.ReportPrintList.Equals(.ReportPrintList) Then Return False
            If Not Me.PdlInfoList.Equals(.PdlInfoList) Then Return False
        End With

        Return True
    End Function

End Class
End Namespace
