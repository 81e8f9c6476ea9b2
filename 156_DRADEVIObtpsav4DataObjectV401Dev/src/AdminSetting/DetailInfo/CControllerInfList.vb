' Bundles three parameter collections (controller details, report print entries and PDL info) into
' one object that can be copied and compared as a unit. The constructor fills all three fields,
' and Copy and Equals then call straight into each collection with no Nothing check. The XmlType
' attribute sets the XML namespace that XmlSerializer gives this type.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace AdminSetting.DetailInfo
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

        ''' <summary>
        ''' These fields are reached only through the public properties, whose setters store any
        ''' value given, Nothing included; a Nothing here makes Copy and Equals throw.
        ''' </summary>
        Private myControllerDetailList As Parameter.CControllerDetailCollection
        Private myReportPrintList As Parameter.CReportPrintCollection
        Private myPdlInfoList      As Parameter.CPdlInfoCollection

        Public Property ControllerDetailList() As Parameter.CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As Parameter.CControllerDetailCollection)
                myControllerDetailList = value
            End Set
        End Property

        Public Property ReportPrintList() As Parameter.CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As Parameter.CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        Public Property PdlInfoList() As Parameter.CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As Parameter.CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor. It also leaves each
        ''' collection non-Nothing, which Copy and Equals depend on.
        ''' </summary>
        Public Sub New()
            myControllerDetailList = New Parameter.CControllerDetailCollection
            myReportPrintList = New Parameter.CReportPrintCollection
            myPdlInfoList = New Parameter.CPdlInfoCollection
        End Sub

        ''' <summary>
        ''' Makes a new instance, then replaces its freshly created empty collections with each
        ''' collection's own Copy, so how deep the result goes is set by those Copy methods.
        ''' </summary>
        Public Function Copy() As CControllerInfList
            Dim objNew As New CControllerInfList
            With objNew
                .ControllerDetailList = ControllerDetailList.Copy
                .ReportPrintList = ReportPrintList.Copy
                .PdlInfoList = PdlInfoList.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' This is Overloads, not Overrides: only calls typed as CControllerInfList reach it, while
        ''' Equals(Object) stays Object's reference check. It returns False at the first collection
        ''' that differs, and passing Nothing throws NullReferenceException on reading
        ''' .ControllerDetailList.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            With objInfo
                If Not ControllerDetailList.Equals(.ControllerDetailList) Then Return False
                If Not ReportPrintList.Equals(.ReportPrintList) Then Return False
                If Not PdlInfoList.Equals(.PdlInfoList) Then Return False
                Return True
            End With
        End Function
    End Class
End Namespace
