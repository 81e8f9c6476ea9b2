' Bundles three collections describing a device's controller: controller details, report print
' entries and PDL information. Copy fills a new instance with each collection's own Copy result.
' Equals compares the three collections in turn through their Equals methods and stops at the
' first mismatch. Each collection is created along with the instance, so both methods work on a
' brand-new object.
Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' XmlSerializer places this type in the named XML namespace, so XML documents must use that
    ''' namespace for the element to map onto this class.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList
        'Controller Detail
        Private myControllerDetailList As New Parameter.CControllerDetailCollection
        Public Property ControllerDetailList() As Parameter.CControllerDetailCollection
            Get
                Return Me.myControllerDetailList
            End Get
            Set(ByVal Value As Parameter.CControllerDetailCollection)
                Me.myControllerDetailList = Value
            End Set
        End Property

        'Report
        Private myReportPrintList As New Parameter.CReportPrintCollection
        Public Property ReportPrintList() As Parameter.CReportPrintCollection
            Get
                Return Me.myReportPrintList
            End Get
            Set(ByVal Value As Parameter.CReportPrintCollection)
                Me.myReportPrintList = Value
            End Set
        End Property

        'PDL
        Private myPdlInfoList As New Parameter.CPdlInfoCollection
        Public Property PdlInfoList() As Parameter.CPdlInfoCollection
            Get
                Return Me.myPdlInfoList
            End Get
            Set(ByVal Value As Parameter.CPdlInfoCollection)
                Me.myPdlInfoList = Value
            End Set
        End Property


        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor; the collections come from the
        ''' field initializers.
        ''' </summary>
        Public Sub New()

        End Sub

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
        ''' The order of the checks only affects how early the method returns, not its result.
        ''' objInfo and each of its three collections must be non-Nothing.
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
