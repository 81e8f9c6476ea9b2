' Holds three collections of controller-related parameters as one XML-serializable unit. The
' constructor gives each slot an empty collection. Copy rebuilds the unit from each collection's
' own Copy. Equals checks the three collections in turn and returns at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' XmlType places this type in the given XML namespace when XmlSerializer writes it. Changing
    ''' the string changes the serialized form that existing data must match.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

        Private myControllerDetailList As Parameter.CControllerDetailCollection
        Private myReportPrintList As Parameter.CReportPrintCollection
        Private myPdlInfoList As Parameter.CPdlInfoCollection

        Public Property ControllerDetailList() As Parameter.CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As Parameter.CControllerDetailCollection)
                myControllerDetailList = value
            End Set
        End Property

        Public Property ReportPrintList() As Parameter.CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As Parameter.CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        Public Property PdlInfoList() As Parameter.CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As Parameter.CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor and runs it before assigning
        ''' deserialized values. A collection absent from the XML therefore stays an empty
        ''' collection rather than Nothing.
        ''' </summary>
        Public Sub New()
            Me.myControllerDetailList = New Parameter.CControllerDetailCollection
            Me.myReportPrintList = New Parameter.CReportPrintCollection
            Me.myPdlInfoList = New Parameter.CPdlInfoCollection
        End Sub

        ''' <summary>
        ''' The new instance's constructor-made collections are replaced by the source collections'
        ''' Copy results.
        ''' </summary>
        Public Function Copy() As CControllerInfList
            Dim objNewProperty As New CControllerInfList
            With objNewProperty
                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy
            End With
            Return objNewProperty
        End Function

        ''' <summary>
        ''' Passing Nothing as the argument throws NullReferenceException. Otherwise the result is
        ''' True only when all three collection Equals calls report a match.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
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

    End Class

End Namespace
