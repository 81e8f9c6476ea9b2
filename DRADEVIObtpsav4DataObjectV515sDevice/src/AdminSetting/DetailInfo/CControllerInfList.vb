' Groups three collections, ControllerDetailList, ReportPrintList and PdlInfoList, into one
' XML-serializable object that can be copied and compared. Each field starts as an empty
' collection, so a new object always has three lists. Copy and Equals hand each list to that
' collection's own Copy or Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' 本体機が持つ全ての機能情報をセットで返してください
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

#Region "メンバ変数定義"

        ''' <summary>
        ''' These fields are created eagerly so that Copy and Equals can call methods on them
        ''' without a null check. Assigning Nothing through a setter makes those calls raise
        ''' NullReferenceException.
        ''' </summary>
        Private myControllerDetailList As New CControllerDetailCollection
        Private myReportPrintList As New CReportPrintCollection
        Private myPdlInfoList As New CPdlInfoCollection
#End Region

#Region "プロパティ定義"

        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                myControllerDetailList = value
            End Set
        End Property

        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create the object before it
        ''' sets the properties.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "状態コピー"

        ''' <summary>
        ''' オブジェクト完全コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CControllerInfList

            ' Starts from a fresh instance, then replaces its three empty lists with the
            ' collections' Copy results, so this object's references are not reused.
            Dim objInfo As New CControllerInfList
            With objInfo
                .ControllerDetailList = Me.ControllerDetailList.Copy()
                .ReportPrintList = Me.ReportPrintList.Copy()
                .PdlInfoList = Me.PdlInfoList.Copy()
            End With

            Return objInfo
        End Function
#End Region

#Region "状態比較"

        ''' <summary>
        ''' オブジェクト状態を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致 / False:不一致</returns>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean

            ' Checks the lists in declaration order and returns False at the first mismatch;
            ' objInfo must not be Nothing. The parameter has the concrete type, so this is an
            ' overload, and a call made through an Object reference runs Object.Equals instead.
            With objInfo
                If Me.ControllerDetailList.Equals(.ControllerDetailList) = False Then Return False
                If Me.ReportPrintList.Equals(.ReportPrintList) = False Then Return False
                If Me.PdlInfoList.Equals(.PdlInfoList) = False Then Return False
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
