' Holds two print permission values, fax print and PC print, as strings that start empty. Copy
' transfers both into a new instance, and Equals compares them in order.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPermission

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' Empty defaults let Equals run on a fresh instance without meeting Nothing.
        ''' </summary>
        Private myFaxPrint As String = ""
        Private myPcPrint As String = ""

        ''' <summary>Fax Print</summary>
        Public Property FaxPrint() As String
            Get
                Return myFaxPrint
            End Get
            Set(ByVal value As String)
                myFaxPrint = value
            End Set
        End Property
        ''' <summary>PC Print</summary>
        Public Property PcPrint() As String
            Get
                Return myPcPrint
            End Get
            Set(ByVal value As String)
                myPcPrint = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of CPermission</returns>
        Public Function Copy() As CPermission
            Dim newObj As New CPermission
            With newObj
                .FaxPrint = FaxPrint
                .PcPrint = PcPrint
            End With
            Return newObj
        End Function

#Region "Compare"
        Public Overloads Function Equals(ByVal objInfo As CPermission) As Boolean
            ' Precondition: objInfo is not Nothing. The comparison is ordinal and case-sensitive
            ' and returns False at the first differing field.
            With objInfo
                If Not FaxPrint.Equals(.FaxPrint) Then
                    Return False
                End If
                If Not PcPrint.Equals(.PcPrint) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
#End Region

    End Class
End Namespace
