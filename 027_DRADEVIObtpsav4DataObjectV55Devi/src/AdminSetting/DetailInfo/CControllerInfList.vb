' Groups three collections of controller detail data, each held in a field created with New and
' exposed through a read/write property. Copy fills a new instance with each collection's own Copy
' result. Equals compares the collections in order and stops at the first difference. The public
' parameterless constructor is the form XmlSerializer needs to create the object before it sets
' the properties.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.DetailInfo.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' XmlType places this type under the given XML namespace when XmlSerializer serializes it.
    ''' Changing that namespace string changes the XML that readers of existing data expect.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV55.Device.AdminSetting.DetailInfo")>
    Public Class CControllerInfList
        ''' <summary>
        ''' ControllerDetailList
        ''' </summary>
        ''' <remarks></remarks>
        Private myControllerDetailList As New CControllerDetailCollection
        ''' <summary>
        ''' ControllerDetailList の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>ControllerDetailList の設定情報</returns>
        ''' <remarks></remarks>
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                ' The setter accepts Nothing without a check, but Copy and Equals call methods on
                ' all three collections without a guard.
                myControllerDetailList = value
            End Set
        End Property

        ''' <summary>
        ''' ReportPrintList
        ''' </summary>
        ''' <remarks></remarks>
        Private myReportPrintList As New CReportPrintCollection
        ''' <summary>
        ''' ReportPrintList の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>ReportPrintList の設定情報</returns>
        ''' <remarks></remarks>
        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        ''' <summary>
        ''' PdlInfoList
        ''' </summary>
        ''' <remarks></remarks>
        Private myPdlInfoList As New CPdlInfoCollection
        ''' <summary>
        ''' PdlInfoList の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>PdlInfoList の設定情報</returns>
        ''' <remarks></remarks>
        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトの複製
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerInfList
            Dim objCopy As New CControllerInfList
            With objCopy
                ' Each list is replaced by its collection's own Copy result, and the collection
                ' classes decide how deep that copy goes.
                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy
            End With
            Return objCopy
        End Function


        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:一致　False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean

            ' objInfo must not be Nothing. The first check reads .ControllerDetailList through the
            ' With block and would raise NullReferenceException.
            With objInfo
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then Return False
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then Return False
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then Return False
                ' Equals reaches this point only when all three collection comparisons have
                ' returned True. A ReportPrintList difference, for example, returns False before
                ' PdlInfoList is checked.
                Return True
            End With
        End Function
    End Class
End Namespace
