' Holds three lists of controller detail information (controller details, report print images and
' PDL information) as one object that XmlSerializer reads and writes under the
' DataObjectV611.Device.AdminSetting.DetailInfo XML namespace. The constructor gives each list an
' empty instance. Copy builds a new holder from each list's own Copy, and Equals compares the
' lists one after another. Both Copy and Equals call methods on all three lists, so none of them
' may be Nothing when either is called.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.DetailInfo.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace AdminSetting.DetailInfo

    <XmlType(Namespace:="DataObjectV611.Device.AdminSetting.DetailInfo")> Public Class CControllerInfList


        '【プロパティ】コントローラー情報リスト
        Private myControllerDetailList As CControllerDetailCollection
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                ControllerDetailList = myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                myControllerDetailList = value
            End Set
        End Property

        '【プロパティ】レポート出力イメージリスト
        Private myReportPrintList As Parameter.CReportPrintCollection
        Public Property ReportPrintList() As CReportPrintCollection
            Get
                ReportPrintList = myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        '【プロパティ】PDL情報一覧リスト
        Private myPdlInfoList As Parameter.CPdlInfoCollection
        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                PdlInfoList = myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starting each list as a new collection lets Copy and Equals call into it on a
            ' freshly built instance. XML that omits a list element leaves this empty default in
            ' place after XmlSerializer runs the constructor.
            Me.myControllerDetailList = New CControllerDetailCollection
            Me.myReportPrintList = New CReportPrintCollection
            Me.myPdlInfoList = New CPdlInfoCollection
        End Sub

        ''' <summary>
        ''' コピーメソッド。属性値を全てコピーする。
        ''' </summary>
        Public Function Copy() As CControllerInfList
            Dim ret As New CControllerInfList

            With ret
                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy
            End With
            Copy = ret
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかの判定を行う
        ''' </summary>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' objInfo must not be Nothing. The checks stop at the first list that differs, and the
            ' result is True only when all three match. This is not an override, so code that
            ' calls Equals through an Object reference does not reach it.
            With objInfo

                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then Return False
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then Return False
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace
