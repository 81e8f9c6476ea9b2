' Bundles three collections, ControllerDetailList, ReportPrintList and PdlInfoList, into one
' XML-serializable object with member-wise Copy and Equals. The constructor gives each slot an
' empty collection. Copy makes a new instance and replaces those with each collection's own Copy.
' Equals compares the three in a fixed order through each collection's Equals and stops at the
' first mismatch.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.DetailInfo.Parameter


Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' Puts the serialized type into this XML namespace, so any stored or exchanged XML must use
    ''' the same namespace string to be read back.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV521.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

        Private myControllerDetailList As CControllerDetailCollection
        Private myReportPrintList As CReportPrintCollection
        Private myPdlInfoList As CPdlInfoCollection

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


        ''' <summary>
        ''' Every slot is filled here, so a fresh object, or one read by XmlSerializer from XML that
        ''' lacks an element, can go straight into Copy or Equals; XmlSerializer also needs this
        ''' public parameterless constructor.
        ''' </summary>
        Public Sub New()
            myControllerDetailList = New CControllerDetailCollection()
            myReportPrintList = New CReportPrintCollection()
            myPdlInfoList = New CPdlInfoCollection()
        End Sub

        '/ <summary>
        '/ Copy class
        '/ </summary>
        Public Function Copy() As CControllerInfList
            ' The empty collections made by this constructor are thrown away when the With block
            ' below assigns the copies.
            Dim info As New CControllerInfList
            With info
                .ControllerDetailList = ControllerDetailList.Copy
                .ReportPrintList = ReportPrintList.Copy
                .PdlInfoList = PdlInfoList.Copy
            End With
            Return info
        End Function

        '/ <summary>
        '/ Compare 2 class
        '/ </summary>
        '/ <param name="objInfo">right value</param>
        '/ <returns>true:equal</returns>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' objInfo and all three collections on this side must be non-Nothing, because each
            ' check calls Equals on them; the first unequal collection returns False and the later
            ' ones are not examined.
            With objInfo
                If Not ControllerDetailList.Equals(.ControllerDetailList) Then
                    Return False
                End If
                If Not ReportPrintList.Equals(.ReportPrintList) Then
                    Return False
                End If
                If Not PdlInfoList.Equals(.PdlInfoList) Then
                    Return False
                End If
            End With
            Return True
        End Function


    End Class

End Namespace
