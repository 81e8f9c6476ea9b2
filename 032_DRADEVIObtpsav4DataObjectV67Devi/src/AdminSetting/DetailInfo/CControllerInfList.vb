' Groups three collections (controller details, report print entries and Pdl info entries) for XML
' serialization. Copy builds a new instance from each collection's own Copy. Equals compares the
' three lists pairwise in the same order and stops at the first mismatch. Both methods read the
' lists through the properties, so a list set to Nothing makes them throw.
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' XmlSerializer writes this namespace for the type, so changing it changes the serialized form
    ''' that other readers expect.
    ''' </summary>
    <System.Xml.Serialization.XmlType(NameSpace:="DataObjectV67.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

        ''' <summary>
        ''' Each list starts as a new empty collection, so a fresh instance returns Nothing only
        ''' after a setter assigns it.
        ''' </summary>
        Private myControllerDetailList As New Parameter.CControllerDetailCollection
        Private myReportPrintList As New Parameter.CReportPrintCollection
        Private myPdlInfoList As New Parameter.CPdlInfoCollection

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
        ''' Throws NullReferenceException when objInfo is Nothing, because the With block reads its
        ''' members. Each collection's own Equals decides what counts as equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean

            With objInfo
                If Not ControllerDetailList.Equals(.ControllerDetailList) Then
                    Return False
                End If
                If Not ReportPrintList.Equals(.ReportPrintList) Then
                    Return False
                End If
                If Not PdlInfoList.Equals(.PdlInfoList) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
