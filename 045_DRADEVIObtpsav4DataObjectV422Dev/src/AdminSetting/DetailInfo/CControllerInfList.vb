' Holds three collections about a device controller, covering controller details, report print
' entries and PDL information, as one XML-serializable object. The constructor gives each
' collection a freshly built instance, Copy builds a new object from each collection's own Copy,
' and Equals compares the three in order and stops at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.DetailInfo.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' Sets the XML namespace XmlSerializer writes for this type, so the serialized form carries
    ''' this namespace string.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV422.Device.AdminSetting.DetailInfo")>
    Public Class CControllerInfList

        Private myControllerDetailList As CControllerDetailCollection
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                myControllerDetailList = value
            End Set
        End Property

        Private myReportPrintList As CReportPrintCollection
        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        Private myPdlInfoList As CPdlInfoCollection
        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' A public parameterless constructor is what XmlSerializer needs to create the object, and
        ''' giving every collection an instance lets Copy and Equals run on a new object.
        ''' </summary>
        Public Sub New()
            Me.myControllerDetailList = New CControllerDetailCollection
            Me.myReportPrintList = New CReportPrintCollection()
            Me.myPdlInfoList = New CPdlInfoCollection()

        End Sub

        Public Function Copy() As CControllerInfList
            Dim objInfo As New CControllerInfList
            With objInfo
                .ControllerDetailList = Me.ControllerDetailList.Copy()
                .ReportPrintList = Me.ReportPrintList.Copy()
                .PdlInfoList = Me.PdlInfoList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing; whether two lists count as equal is decided by each
        ''' collection type's own Equals, called here in the order details, report prints, PDL info.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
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
