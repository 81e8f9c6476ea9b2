' Bundles three collections about a device controller: its detail entries, report print entries
' and PDL information, each created on construction. Copy duplicates the bundle through each
' collection's own Copy. Equals compares the three collections in order and stops at the first
' that differs, so the collection types decide how entries are matched, including whether order
' matters.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.DetailInfo.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList
        Private myControllerDetailList As CControllerDetailCollection = New CControllerDetailCollection
        Private myReportPrintList As CReportPrintCollection = New CReportPrintCollection
        Private myPdlInfoList As CPdlInfoCollection = New CPdlInfoCollection

        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                ' The setter keeps the given collection reference, so later changes the caller
                ' makes to it show up here.
                myControllerDetailList = value
            End Set
        End Property

        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' None of the three collections may be Nothing, since each is dereferenced to call Copy.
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
        ''' objInfo must not be Nothing; if ReportPrintList differs, PdlInfoList is never compared.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean

            With objInfo
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then
                    Return False
                End If
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then
                    Return False
                End If
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
End Namespace
