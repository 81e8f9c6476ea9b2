' Bundles three collections of detail information and gives the type an XML namespace for
' serialization. The constructor creates three empty collections. Copy builds a new instance and
' replaces each collection with that collection's own Copy. Equals compares the collections in
' order and returns False at the first one that differs. Both depend on none of the three
' properties being Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' XmlTypeAttribute sets the namespace XmlSerializer uses for this type. The public
    ''' parameterless constructor and read/write properties are what that serializer needs to
    ''' rebuild an instance.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.AdminSetting.DetailInfo")> _
Public Class CControllerInfList

        Private myControllerDetailList As CControllerDetailCollection
        Private myReportPrintList As CReportPrintCollection
        Private myPdlInfoList As CPdlInfoCollection

        '<summary>ControllerDetail</summary> 
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return Me.myControllerDetailList
            End Get
            Set(ByVal Value As CControllerDetailCollection)
                ' Accepts any value, including Nothing. Copy and Equals call members on all three
                ' collections, so a Nothing list makes them throw.
                Me.myControllerDetailList = Value
            End Set
        End Property

        '<summary>ReportPrint</summary> 
        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return Me.myReportPrintList
            End Get
            Set(ByVal Value As CReportPrintCollection)
                Me.myReportPrintList = Value
            End Set
        End Property

        '<summary>PdlInfo</summary> 
        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return Me.myPdlInfoList
            End Get
            Set(ByVal Value As CPdlInfoCollection)
                Me.myPdlInfoList = Value
            End Set
        End Property
        '<summary>constructor</summary> 
        Public Sub New()
            ' The collections start empty rather than Nothing, so Copy and Equals work on a new
            ' instance without checks.
            Me.myControllerDetailList = New CControllerDetailCollection
            Me.myReportPrintList = New CReportPrintCollection
            Me.myPdlInfoList = New CPdlInfoCollection
        End Sub

        '<summary>copy</summary> 
        Public Function Copy() As CControllerInfList
            Dim destObj As New CControllerInfList

            With destObj
                ' The result of each collection's own Copy is assigned, so how far the items are
                ' duplicated depends on those collection classes.
                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy
            End With

            Return destObj
        End Function

        '<summary>compare the object</summary> 
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' If objInfo is Nothing, the first member access throws. Whether item order matters is
            ' decided by each collection's Equals.
            With objInfo
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then Return False
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then Return False
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace
