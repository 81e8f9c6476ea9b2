' Holds two print values, PcPrint and FaxPrint, as strings for XML serialization under the XmlType
' namespace. Copy and Equals work field by field.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CReceivePrint
        Private myPcPrint As String = ""
        Private myFaxPrint As String = ""

        Public Property PcPrint() As String
            Set(ByVal Value As String)
                myPcPrint = Value
            End Set
            Get
                Return myPcPrint
            End Get
        End Property

        Public Property FaxPrint() As String
            Set(ByVal Value As String)
                myFaxPrint = Value
            End Set
            Get
                Return myFaxPrint
            End Get
        End Property

        Public Function Copy() As CReceivePrint
            Dim objInfoCopy As New CReceivePrint
            With objInfoCopy
                .PcPrint = PcPrint
                .FaxPrint = FaxPrint
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Compares PcPrint first and then FaxPrint, case-sensitively, returning False at the first
        ''' difference. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReceivePrint) As Boolean
            With objInfo
                If Not PcPrint.Equals(.PcPrint) Then Return False
                If Not FaxPrint.Equals(.FaxPrint) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
