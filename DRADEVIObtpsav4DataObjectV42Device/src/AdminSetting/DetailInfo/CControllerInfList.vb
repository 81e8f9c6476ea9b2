' Bundles the controller-detail, report-print and PDL collections into one object that the XML
' serializer reads and writes. Copy and Equals both hand each collection to that collection's own
' Copy or Equals, so how deep a copy goes and what counts as equal depend on the collection types.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.DetailInfo.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' The namespace given here is part of the XML form this type is written and read in, so
    ''' changing it changes the XML it produces and expects.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.DetailInfo")> _
      Public Class CControllerInfList
#Region "Member"
        ''' <summary>
        ''' Each field starts as a new collection instance, so Copy and Equals can call into it on a
        ''' fresh object; if a setter is given Nothing, both methods throw NullReferenceException.
        ''' </summary>
        Private myControllerDetailList As New CControllerDetailCollection
        Private myReportPrintList As New CReportPrintCollection
        Private myPdlInfoList As New CPdlInfoCollection
#End Region
#Region "Interface"
        ''' <summary>
        ''' コントローラー詳細
        ''' </summary>
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                myControllerDetailList = value
            End Set
        End Property

        ''' <summary>
        ''' レポートプリント
        ''' </summary>
        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        ''' <summary>
        ''' PDL機能の設定をあらわす
        ''' </summary>
        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property
#End Region
#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerInfList

            ' The new object's starting collections are discarded and replaced by whatever each
            ' collection's Copy returns.
            Dim myObj As New CControllerInfList
            With myObj
                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy
            End With
            Return myObj
        End Function

        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' Declared with Overloads, this does not override Object.Equals, so it runs only when
            ' the argument's static type is CControllerInfList. objInfo must not be Nothing,
            ' because its members are read directly, and the first mismatching collection returns
            ' False without the rest being checked.
            With objInfo
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then
                    Return False
                End If
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then
                    Return False
                End If
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
