' Holds three collections (controller details, report prints and Pdl info), marked for XML
' serialization under a fixed type namespace. Copy and Equals delegate to each collection's own
' Copy and Equals in declaration order, and both assume no collection has been set to Nothing.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' Gives this type the XML namespace DataObjectV41.Device.AdminSetting.DetailInfo when
    ''' XmlSerializer writes or reads it.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV41.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList
        ''' <summary>
        ''' Controller info
        ''' </summary>
        Private myControllerDetailList As New DetailInfo.Parameter.CControllerDetailCollection
        ''' <summary>
        ''' The setter replaces the whole collection object rather than merging items into it.
        ''' </summary>
        Public Property ControllerDetailList() As DetailInfo.Parameter.CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal Value As DetailInfo.Parameter.CControllerDetailCollection)
                myControllerDetailList = Value
            End Set
        End Property

        Private myReportPrintList As New DetailInfo.Parameter.CReportPrintCollection
        Public Property ReportPrintList() As DetailInfo.Parameter.CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal Value As DetailInfo.Parameter.CReportPrintCollection)
                myReportPrintList = Value
            End Set
        End Property

        Private myPdlInfoList As New DetailInfo.Parameter.CPdlInfoCollection
        Public Property PdlInfoList() As DetailInfo.Parameter.CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal Value As DetailInfo.Parameter.CPdlInfoCollection)
                myPdlInfoList = Value
            End Set
        End Property


        ''' <summary>
        ''' Public parameterless constructor, which XmlSerializer needs to create the object; the
        ''' three collections come from the field initializers.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each collection's own Copy produces the new list, so whether items are shared with this
        ''' object depends on those collection classes.
        ''' </summary>
        Public Function Copy() As CControllerInfList
            Dim myObj As New CControllerInfList
            With myObj
                .ControllerDetailList = ControllerDetailList.Copy()
                .ReportPrintList = ReportPrintList.Copy()
                .PdlInfoList = PdlInfoList.Copy()
            End With
            Return myObj
        End Function

        ''' <summary>
        ''' Overloads, not Overrides. It compares the three collections in order and returns False
        ''' at the first one whose Equals fails, and raises NullReferenceException if objInfo is
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            With objInfo
                If ControllerDetailList.Equals(.ControllerDetailList) = False Then Return False
                If ReportPrintList.Equals(.ReportPrintList) = False Then Return False
                If PdlInfoList.Equals(.PdlInfoList) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
