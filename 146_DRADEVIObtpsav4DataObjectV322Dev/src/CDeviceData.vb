Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine


#Region "CDeviceData"
''' <summary>
''' Device情報を設定するクラス
''' </summary>
<XmlType(Namespace:="DataObjectV322.Device")> _
Public Class CDeviceData

#Region "Constructor"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Creates each child below this object, so Copy and Equals can reach every child
        ' without null checks until a caller assigns Nothing.
        Authentication = New CAuthentication()
        Address = New CAddress()
        DeviceAdminSetting = New CDeviceAdminSetting()
        DeviceBox = New CDeviceBox()
    End Sub

#End Region

#Region "Property"

    ''' <summary>Device認証情報</summary>
    Public Property Authentication() As CAuthentication

    ''' <summary>Addressの設定</summary>
    Public Property Address() As CAddress

    ''' <summary>Admin情報の設定</summary>
    Public Property DeviceAdminSetting() As CDeviceAdminSetting

    ''' <summary>Device Boxの設定</summary>
    Public Property DeviceBox() As CDeviceBox

#End Region

#Region "Public Function"


    ''' <summary>
    ''' Copies core data.
    ''' </summary>
    ''' <returns>Copy CDeviceData</returns>
    Function Copy() As CDeviceData
        ' Deep copy through each child's Copy; the result shares no child object with this
        ' instance.
        Dim ret As New CDeviceData
        With ret
            .Authentication = Authentication.Copy
            .Address = Address.Copy
            .DeviceAdminSetting = DeviceAdminSetting.Copy
            .DeviceBox = DeviceBox.Copy
        End With

        Return ret
    End Function

    ''' <summary>
    ''' Determines whether the specified CInfo is equal to the current CInfo.
    ''' </summary>
    ''' <param name="objInfo">The object to compare with the current object. </param>
    ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
    ''' <remarks>Gets a value indicating whether the current CInfo is the same as the specified CInfo.</remarks>
    Overloads Function Equals(ByVal objInfo As CDeviceData) As Boolean
        ' Overloads only, and returns False at the first differing child. objInfo must not be
        ' Nothing.
        With objInfo
            If Authentication.Equals(.Authentication) = False Then
                Return False
            End If

            If Address.Equals(.Address) = False Then
                Return False
            End If

            If DeviceAdminSetting.Equals(.DeviceAdminSetting) = False Then
                Return False
            End If
            If DeviceBox.Equals(.DeviceBox) = False Then
                Return False
            End If

        End With

        Return True
    End Function


    ''' <summary>
    ''' Get Unit Type property from class elements
    ''' </summary>
    ''' <returns>UnitType</returns>
    Function WhatIsMyUnitType() As UnitType
        ' Any unit string other than the three listed, including Nothing or an empty string,
        ' falls back to Metric, so an unset or unknown unit never raises here.
        Select Case DeviceAdminSetting.PermanentSetting.Panel.Unit
            Case "Metric"
                Return UnitType.Metric
            Case "Inch"
                Return UnitType.Inch
            Case "InchFraction"
                Return UnitType.InchFraction
            ' Metric is also the default, so an unknown unit is treated the same as an
            ' explicit Metric.
            Case Else
                Return UnitType.Metric
        End Select
    End Function

#End Region

End Class
#End Region
