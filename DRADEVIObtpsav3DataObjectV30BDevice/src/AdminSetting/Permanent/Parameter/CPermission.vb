' Holds two print-permission values, FaxPrint and PcPrint, as strings. The XmlType attribute
' places them in its XML namespace when serialized. Copy duplicates them field by field, and
' Equals compares them field by field. Both fields start as empty strings rather than Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPermission

        Private myFaxPrint As String = ""
        Private myPcPrint As String = ""

        Public Property FaxPrint() As String
            Set(ByVal Value As String)
                myFaxPrint = Value
            End Set
            Get
                Return myFaxPrint
            End Get
        End Property

        Public Property PcPrint() As String
            Set(ByVal Value As String)
                myPcPrint = Value
            End Set
            Get
                Return myPcPrint
            End Get
        End Property

        Public Function Copy() As CPermission
            Dim objInfoCopy As New CPermission
            With objInfoCopy
                .FaxPrint = FaxPrint
                .PcPrint = PcPrint
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Uses case-sensitive ordinal string equality and returns False at the first differing
        ''' value. objInfo must not be Nothing, because its members are read without a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermission) As Boolean

            With objInfo

                If Not FaxPrint.Equals(.FaxPrint) Then Return False
                If Not PcPrint.Equals(.PcPrint) Then Return False

            End With
            Return True
        End Function
    End Class
End Namespace
