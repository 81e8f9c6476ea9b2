' Groups three collections — controller details, report print entries and PDL information — into
' one object, which XmlSerializer maps to a fixed XML namespace. Copy and Equals handle the three
' collections in the same order, passing the work on to each collection's own Copy and Equals.
Imports System
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' Sets the XML namespace this type is written under and read from by XmlSerializer, so
    ''' changing the string changes the XML that is produced and the XML that is accepted.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

#Region "Private Member"
        ''' <summary>
        ''' Each collection is constructed by its initializer, so a new instance has no Nothing list
        ''' unless a setter stores one.
        ''' </summary>
        Private myControllerDetailList As New CControllerDetailCollection
        Private myReportPrintList As New CReportPrintCollection
        Private myPdlInfoList As New CPdlInfoCollection
#End Region

#Region "Public Property"
        ''' <summary>ControllerInf</summary>
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                myControllerDetailList = value
            End Set
        End Property

        ''' <summary>ReportPrint</summary>
        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        ''' <summary>PDLInfList</summary>
        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property
#End Region

#Region " Public Method "

        ''' <summary> 
        ''' Copy 
        ''' </summary> 
        ''' <returns>コピー結果</returns>
        Public Function Copy() As CControllerInfList
            Dim objNewObj As New CControllerInfList

            With objNewObj

                ' Each collection's Copy decides how deep the copy goes; a collection set to
                ' Nothing raises NullReferenceException here.
                .ControllerDetailList = Me.ControllerDetailList.Copy()
                .ReportPrintList = Me.ReportPrintList.Copy()
                .PdlInfoList = Me.PdlInfoList.Copy()

            End With

            Return objNewObj
        End Function


        ''' <summary> 
        ''' 等しいか調べます。
        ''' </summary> 
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>等しいときはTrue、異なるときはFalse</returns>
        ''' <remarks>すべて等しいときのみ、Trueを返します。</remarks> 
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            With objInfo

                ' Returns False at the first collection that differs, and objInfo must not be
                ' Nothing. Being an Overloads, this method is not reached by calls typed as
                ' Object.
                If Not ControllerDetailList.Equals(.ControllerDetailList) Then Return False
                If Not ReportPrintList.Equals(.ReportPrintList) Then Return False
                If Not PdlInfoList.Equals(.PdlInfoList) Then Return False

            End With

            Return True

        End Function

#End Region


    End Class

End Namespace
