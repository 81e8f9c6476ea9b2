' Holds the ControllerDetail, ReportPrint and PdlInfo collections as one XML-serializable node and
' clones and compares them collection by collection, always in that order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo")>  _
Public Class CControllerInfList
    ''' <summary>
    ''' XmlSerializer requires a parameterless constructor, and each collection field is already a
    ''' new instance when it runs.
    ''' </summary>
    Public Sub New()
    End Sub

#Region "Private Members"
    ' Copyﾒｿｯﾄﾞ用
    Private myControllerDetailList As New CControllerDetailCollection
    Private myReportPrintList As New CReportPrintCollection
    Private myPdlInfoList As New CPdlInfoCollection
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Setters replace the whole collection reference, so a caller that keeps the assigned
    ''' collection and modifies it later also changes this object.
    ''' </summary>
    Public Property ControllerDetailList() As CControllerDetailCollection
        Get
            Return myControllerDetailList
        End Get
        Set(ByVal value As CControllerDetailCollection)
            Me.myControllerDetailList = value
        End Set
    End Property
    Public Property ReportPrintList() As CReportPrintCollection
        Get
            Return myReportPrintList
        End Get
        Set(ByVal value As CReportPrintCollection)
            Me.myReportPrintList = value
        End Set
    End Property
    Public Property PdlInfoList() As CPdlInfoCollection
        Get
            Return myPdlInfoList
        End Get
        Set(ByVal value As CPdlInfoCollection)
            Me.myPdlInfoList = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Each collection is replaced by the result of its own Copy, so the result shares no
    ''' collection object with this instance.
    ''' </summary>
    Public Function Copy() As CControllerInfList
        Copy = New CControllerInfList
        With Copy
            .ControllerDetailList = Me.ControllerDetailList.Copy
            .ReportPrintList = Me.ReportPrintList.Copy
            .PdlInfoList = Me.PdlInfoList.Copy
        End With
    End Function

    ''' <summary>
    ''' Delegates to each collection's Equals in order and returns False at the first mismatch.
    ''' objInfo and all three collections must be non-Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
        With objInfo
            If Me.ControllerDetailList.Equals(.ControllerDetailList) = False Then Return False
            If Me.ReportPrintList.Equals(.ReportPrintList) = False Then Return False
            If Me.PdlInfoList.Equals(.PdlInfoList) = False Then Return False

            Return True
        End With
    End Function

End Class
End Namespace
