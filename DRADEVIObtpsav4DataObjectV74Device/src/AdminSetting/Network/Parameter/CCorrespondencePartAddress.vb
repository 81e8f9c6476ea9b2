' Wraps a single CPfsInfoList and gives it copy and compare operations, leaving all per-item work
' to CPfsInfoList. The constructor creates an empty list, so Copy and Equals can dereference
' PfsInfoList on a new instance.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CCorrespondencePartAddress

        Private myPfsInfoList As CPfsInfoList

        Public Property PfsInfoList() As CPfsInfoList
            Get
                Return myPfsInfoList
            End Get
            Set(ByVal Value As CPfsInfoList)
                myPfsInfoList = Value
            End Set
        End Property

        Public Sub New()
            myPfsInfoList = New CPfsInfoList()
        End Sub

        Public Function Copy() As CCorrespondencePartAddress
            Dim objInfo As New CCorrespondencePartAddress()
            With objInfo
                ' Assigns the result of CPfsInfoList.Copy rather than this object's own list
                ' reference.
                .PfsInfoList = PfsInfoList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because the With block reads .PfsInfoList without a null
        ''' check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCorrespondencePartAddress) As Boolean
            With objInfo
                If Not (PfsInfoList.Equals(.PfsInfoList)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
