' Pairs an index with a tray identifier, both kept as strings, for XML serialization under the
' XmlType namespace. Copy and Equals work field by field.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPriorityTray
        Private myIndex As String = ""
        Private myTrayID As String = ""

        Public Property Index() As String
            Set(ByVal value As String)
                myIndex = value
            End Set
            Get
                Return myIndex
            End Get
        End Property

        Public Property TrayID() As String
            Set(ByVal value As String)
                myTrayID = value
            End Set
            Get
                Return myTrayID
            End Get
        End Property

        ''' <summary>
        ''' Strings are immutable, so sharing the same string values between the original and the
        ''' copy lets neither affect the other.
        ''' </summary>
        Public Function Copy() As CPriorityTray
            Dim objInfoCopy As New CPriorityTray
            With objInfoCopy
                .Index = Index
                .TrayID = TrayID
            End With

            Return objInfoCopy
        End Function

        ''' <summary>
        ''' Both values must match exactly under case-sensitive ordinal comparison, so an Index of
        ''' "1" does not equal " 1". objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPriorityTray) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not TrayID.Equals(.TrayID) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
