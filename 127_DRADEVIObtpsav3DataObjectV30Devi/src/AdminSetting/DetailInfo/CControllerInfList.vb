' Holds three controller collections as read/write properties that an XML serializer can map. Copy
' and the typed Equals walk the same three members in the same order. Each collection starts as a
' new instance, so a fresh object has no Nothing member until a setter assigns one.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

#Region "CControllerInfList"
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

#Region "Property"
        ''' <summary>
        ''' Dim at class level makes these fields private; the properties return and replace the
        ''' stored reference directly, with no copy and no null check.
        ''' </summary>
        Dim myControllerDetailList As New CControllerDetailCollection
        Dim myReportPrintList As New CReportPrintCollection
        Dim myPdlInfoList As New CPdlInfoCollection

        Public Property ControllerDetailList() As CControllerDetailCollection
            Set(ByVal value As CControllerDetailCollection)
                myControllerDetailList = value
            End Set
            Get
                Return (myControllerDetailList)
            End Get
        End Property
        Public Property ReportPrintList() As CReportPrintCollection
            Set(ByVal value As CReportPrintCollection)
                myReportPrintList = value
            End Set
            Get
                Return (myReportPrintList)
            End Get
        End Property
        Public Property PdlInfoList() As CPdlInfoCollection
            Set(ByVal value As CPdlInfoCollection)
                myPdlInfoList = value
            End Set
            Get
                Return (myPdlInfoList)
            End Get
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' Replaces each default collection with that collection's own Copy result; a Nothing
        ''' member throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CControllerInfList
            Dim objInfo As New CControllerInfList

            With objInfo
                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy
            End With

            Return objInfo
        End Function
        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so it runs only for an argument typed
        ''' CControllerInfList; a Nothing argument throws once its members are read.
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
#End Region

End Namespace
