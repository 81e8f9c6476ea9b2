' Holds the tray list of an input unit. The constructor creates an empty CTrayCollection, so a
' fresh object already has a list to copy and compare. Copy wraps the collection's own Copy in a
' new unit. Equals hands the whole comparison to the collection, which checks the count first and
' then each tray by position.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CInputUnit

#Region "Property"

        ''' <summary>TrayList</summary>
        Private myTrayList As CTrayCollection
        ''' <summary>TrayList</summary>
        Public Property TrayList() As CTrayCollection
            Get
                Return myTrayList
            End Get
            Set(ByVal Value As CTrayCollection)
                myTrayList = Value
            End Set
        End Property
#End Region
#Region "Constructor"
        Public Sub New()
            ' Copy and Equals both call into TrayList. If a setter stores Nothing here, neither
            ' method can be used on that unit until a list is assigned again.
            myTrayList = New CTrayCollection()
        End Sub
#End Region

#Region "Copy"
        Public Function Copy() As CInputUnit
            Dim ret As New CInputUnit

            With ret
                ' CTrayCollection.Copy builds new CTray objects, so the returned unit does not
                ' share trays with this one.
                .TrayList = TrayList.Copy()
            End With

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. If objInfo's own TrayList is Nothing, the collection check
        ''' returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInputUnit) As Boolean
            With objInfo
                If Not TrayList.Equals(.TrayList) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
