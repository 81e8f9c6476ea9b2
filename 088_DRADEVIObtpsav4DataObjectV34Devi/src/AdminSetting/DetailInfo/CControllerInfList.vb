' Holds three collections of controller detail information, ControllerDetailList, ReportPrintList
' and PdlInfoList, and sets the XML namespace for this type through its XmlType attribute. The
' constructor starts each collection as a new instance. Copy hands off to each collection's Copy,
' and Equals compares the three collections in order and stops at the first mismatch.
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' XmlType sets the namespace that XmlSerializer gives this type's XML, so changing the string
    ''' changes the XML this class is written and read with.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV34.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

#Region "Property変数"
        ''' <summary>
        ''' Each collection property can be replaced as a whole through its setter; assigning
        ''' Nothing makes Copy and Equals throw NullReferenceException when they reach that
        ''' collection.
        ''' </summary>
        Private myControllerDetailList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CControllerDetailCollection
        'ControllerDetail Collection
        Public Property ControllerDetailList() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CControllerDetailCollection)
                myControllerDetailList = value
            End Set
        End Property

        Private myReportPrintList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CReportPrintCollection
        'ReportPrint Collection
        Public Property ReportPrintList() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property
        Private myPdlInfoList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CPdlInfoCollection
        'PdlInfo Collection
        Public Property PdlInfoList() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' A new object starts with three collections made by their own constructors instead of
        ''' Nothing, so Copy and Equals can run on it straight away.
        ''' </summary>
        Public Sub New()
            myControllerDetailList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CControllerDetailCollection
            myReportPrintList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CReportPrintCollection
            myPdlInfoList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter.CPdlInfoCollection
        End Sub
#End Region

        ''' <summary>
        ''' Returns a new object whose three collections are whatever each collection's Copy
        ''' returns; the collections made by the new object's constructor are overwritten.
        ''' </summary>
        Public Function Copy() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CControllerInfList
            Dim Temp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CControllerInfList
            Temp = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.CControllerInfList

            With Temp
                .ControllerDetailList = ControllerDetailList.Copy
                .ReportPrintList = ReportPrintList.Copy
                .PdlInfoList = PdlInfoList.Copy
            End With
            Copy = Temp
        End Function
        ''' <summary>
        ''' Shadows hides Object.Equals instead of overriding it, so this runs only through a
        ''' CControllerInfList reference; objInfo must not be Nothing, or the first member read
        ''' throws NullReferenceException.
        ''' </summary>
        Shadows Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            With objInfo
                If ControllerDetailList.Equals(.ControllerDetailList) = False Then
                    Return False
                End If
                If ReportPrintList.Equals(.ReportPrintList) = False Then
                    Return False
                End If
                If PdlInfoList.Equals(.PdlInfoList) = False Then
                    Return False
                End If
            End With

            ' Assigning to the function name sets the result to True, and this line is reached
            ' only after all three collection checks have passed.
            Equals = True
        End Function
    End Class

End Namespace
