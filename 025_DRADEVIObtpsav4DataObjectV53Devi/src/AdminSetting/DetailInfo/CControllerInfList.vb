Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.Parameter
Namespace AdminSetting.DetailInfo
''' <summary>
''' The Namespace string qualifies this type in the XML. Changing it changes the serialized form, so
''' data written with the old value stops matching.
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV53.Device.AdminSetting.DetailInfo")> _
Public Class CControllerInfList
#Region "Constructor"

    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' All three lists are created here, so Copy and Equals can call members on them without
        ' checks. A list set to Nothing through its property makes both throw.
        myControllerDetailList = New CControllerDetailCollection
        myReportPrintList = New CReportPrintCollection
        myPdlInfoList = New CPdlInfoCollection
    End Sub
#End Region

#Region "Public Method"
    ''' <summary>
    ''' copy from this instance and make another instance
    ''' </summary>
    ''' <returns>new instance</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CControllerInfList
        ' Each list goes through its own Copy rather than having its reference assigned. This
        ' keeps the new instance from holding the same list variables as this one.
        Dim Info As New CControllerInfList
        With Info
            .ControllerDetailList = Me.ControllerDetailList.Copy()
            .ReportPrintList = Me.ReportPrintList.Copy()
            .PdlInfoList = Me.PdlInfoList.Copy()
        End With
        Return Info
    End Function

    ''' <summary>
    ''' Check other object and Return true if same
    ''' </summary>
    ''' <param name="objInfo">object to compare from me</param>
    ''' <returns>true:all values of argument are same as my values false:any value of argument is different</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean

        ' This Equals does not override Object.Equals. Calls through an Object reference, and
        ' hashed collections, still use reference equality. A Nothing argument throws on the first
        ' member access. The first list that differs returns False.
        With objInfo
            'Controller Detail List
            If Me.ControllerDetailList.Equals(.ControllerDetailList) = False Then
                Return False
            End If
            'Report Print
            If Me.ReportPrintList.Equals(.ReportPrintList) = False Then
                Return False
            End If
            'Pdl Info
            If Me.PdlInfoList.Equals(.PdlInfoList) = False Then
                Return False
            End If
        End With

        Return True
    End Function

#End Region


#Region "Public Properties"

    ''' <summary>
    ''' ControllerDetailList property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ControllerDetailList() As CControllerDetailCollection
        Set(ByVal Value As CControllerDetailCollection)
            Me.myControllerDetailList = Value
        End Set
        Get
            Return Me.myControllerDetailList
        End Get
    End Property
    Private myControllerDetailList As CControllerDetailCollection
    ''' <summary>
    ''' ReportPrintList property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReportPrintList() As CReportPrintCollection
        Set(ByVal Value As CReportPrintCollection)
            Me.myReportPrintList = Value
        End Set
        Get
            Return Me.myReportPrintList
        End Get
    End Property
    Private myReportPrintList As CReportPrintCollection
    ''' <summary>
    ''' PdlInfoList Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PdlInfoList() As CPdlInfoCollection
        Set(ByVal Value As CPdlInfoCollection)
            Me.myPdlInfoList = Value
        End Set
        Get
            Return Me.myPdlInfoList
        End Get
    End Property
    Private myPdlInfoList As CPdlInfoCollection
#End Region

End Class
End Namespace
