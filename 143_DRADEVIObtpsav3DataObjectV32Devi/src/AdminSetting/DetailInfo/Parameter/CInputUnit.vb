Imports System
Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' A class to store information of Input Unit of the device.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CInputUnit

        ''' <summary>
        ''' The tray list starts as an empty collection, so Copy and Equals never see Nothing on a
        ''' new unit.
        ''' </summary>
        Private myTrayList As New CTrayCollection

        ''' <summary>
        ''' A collection of tray belongs to input unit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayList() As CTrayCollection
            Get
                Return myTrayList
            End Get
            Set(ByVal value As CTrayCollection)
                myTrayList = value
            End Set
        End Property

        ''' <summary>
        ''' A methode copies input unit information to new CInputUnit class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CInputUnit
            ' TrayList.Copy also copies each tray, so the new unit shares no tray objects with
            ' this one.
            Dim objInfo As New CInputUnit

            With objInfo
                .TrayList = TrayList.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object (Type: CInputUnit)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CInputUnit) As Boolean
            ' objInfo must not be Nothing. Trays are compared in order, so the same trays listed
            ' in a different order are not equal.
            With objInfo

                If Not Me.TrayList.Equals(.TrayList) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

End Namespace
