' Bundles three collections, ControllerDetailList, ReportPrintList and PdlInfoList, into one
' XML-serializable object whose type is placed in the DataObjectV40.Device.AdminSetting.DetailInfo
' XML namespace. Copy and Equals both delegate to the collections' own Copy and Equals in a fixed
' order, so each collection property must be non-Nothing before either is called.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo.Parameter
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' Rg[VXe
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

#Region "Variable"
        '2012/02/21 ڍאM rm[gNXݒ 
        ''' <summary> Rg[ڍ </summary>
        Private myControllerDetailList As New CControllerDetailCollection
        ''' <summary> SLso </summary>
        Private myReportPrintList As New CReportPrintCollection
        ''' <summary> PDLCXbg </summary>
        Private myPdlInfoList As New CPdlInfoCollection
        '2012/02/21
#End Region

#Region "Property"
        '2012/02/21 ڍאM rm[gNXݒ
        ''' <summary>
        ''' Rg[ڍ
        ''' </summary>
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                ' Public read/write properties like this one are the members XmlSerializer
                ' serializes by default.
                Return Me.myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                myControllerDetailList = value
            End Set
        End Property

        ''' <summary>
        ''' SLso
        ''' </summary>
        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return Me.myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        ''' <summary> 
        ''' PDLCXbg
        ''' </summary>
        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return Me.myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property
        '2012/02/21
#End Region

#Region "RsIy іeʂ̃Rs[Ԃ"
        ''' <summary>
        ''' sԂRs[Ԃ
        ''' </summary>
        ''' <returns> R[h </returns>
        Public Function Copy() As CControllerInfList
            ' The three default collections created by the new object's initializers are each
            ' replaced below by a Copy of this object's collection.
            Dim cpyInfo = New CControllerInfList

            With cpyInfo

                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy

            End With

            Return cpyInfo

        End Function
#End Region

#Region "By" '2012/02/21 ݒ[ÇI]

        ''' <summary>
        ''' PNXg[ֈ
        ''' </summary>
        ''' <param name="objInfo"> NX </param>
        ''' <returns> True:, Flase:ُ </returns>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' objInfo must not be Nothing. Collections are compared in declaration order, so if
            ' ControllerDetailList differs, ReportPrintList and PdlInfoList are not compared at
            ' all.
            With objInfo
                '2012/02/21 ڍאM ݒ[ÇI
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then _
                    Return False
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then _
                    Return False
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then _
                    Return False
                '2012/02/21
            End With

            ' True only when all three collection comparisons report a match.
            Return True
        End Function
#End Region


    End Class
End Namespace
