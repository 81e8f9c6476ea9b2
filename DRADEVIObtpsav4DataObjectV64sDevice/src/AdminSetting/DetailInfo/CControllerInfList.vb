' Groups three collections about a device controller: controller details, report print entries and
' PDL information. Each collection is created empty with the object, so all three properties start
' non-Nothing. Copy builds a new instance from each collection's own Copy, and Equals compares the
' three collections in turn, stopping at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

''' <summary>
''' XmlSerializer puts this type in the DetailInfo XML namespace, the same one the other classes in
''' this folder use.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

        Private myControllerDetailList As New CControllerDetailCollection
        Private myReportPrintList As New CReportPrintCollection
        Private myPdlInfoList As New CPdlInfoCollection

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

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Assigns through the setters, replacing the empty collections that the new instance made
        ''' in its field initializers with copies of this instance's collections.
        ''' </summary>
        Public Function Copy() As CControllerInfList

            Dim objCopyInstance As New CControllerInfList
            With objCopyInstance
                .ControllerDetailList = Me.ControllerDetailList.Copy()
                .ReportPrintList = Me.ReportPrintList.Copy()
                .PdlInfoList = Me.PdlInfoList.Copy()
            End With
            Return objCopyInstance
        End Function

        ''' <summary>
        ''' Overloads Object.Equals rather than overriding it, so only callers passing a
        ''' CControllerInfList-typed argument reach this method. objInfo and all three collections
        ''' must be non-Nothing, or a member access throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            With objInfo
                If Not (Me.ControllerDetailList.Equals(.ControllerDetailList)) Then
                    Return False
                End If
                If Not (Me.ReportPrintList.Equals(.ReportPrintList)) Then
                    Return False
                End If
                If Not (Me.PdlInfoList.Equals(.PdlInfoList)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
