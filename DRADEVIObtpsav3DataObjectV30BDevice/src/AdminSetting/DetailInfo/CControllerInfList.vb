' Bundles three collections, ControllerDetailList, ReportPrintList and PdlInfoList, into one
' XML-serializable object. Copy creates a new instance and replaces each of its collections with
' that collection's Copy. Equals compares the three collections in the same order and returns
' False at the first one that differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

        ''' <summary>
        ''' Each collection is created together with the object, so its getter returns an empty
        ''' collection instead of Nothing until a setter replaces it.
        ''' </summary>
        Private myControllerDetailList As New CControllerDetailCollection()
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                Me.myControllerDetailList = value
            End Set
        End Property

        Private myReportPrintList As New CReportPrintCollection()
        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        Private myPdlInfoList As New CPdlInfoCollection
        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property

        Public Function Copy() As CControllerInfList
            Dim returnObj As New CControllerInfList

            With returnObj
                ' The empty collections made by New are thrown away here and replaced by copies of
                ' this object's collections.
                .ControllerDetailList = Me.ControllerDetailList.Copy()
                .ReportPrintList = Me.ReportPrintList.Copy()
                .PdlInfoList = Me.PdlInfoList.Copy()
            End With

            Return returnObj
        End Function

        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' objInfo itself is read without a check and must not be Nothing. If
            ' objInfo.ReportPrintList or objInfo.PdlInfoList is Nothing, the result is False,
            ' because those collections' Equals return False for a Nothing argument.
            With objInfo
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then Return False
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then Return False
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
