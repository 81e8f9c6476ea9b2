' Holds an on/off switch and a permitted-address list that restrict printing of received mail by
' address, serialized under its own XML namespace. The constructor sets both members. Copy builds
' a fresh instance and takes the list's own Copy result, and Equals compares the switch text and
' then the list.
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
<XmlType(Namespace:="DataObjectV64s.Device.AdminSetting.Network")> _
Public Class CMailReceivePrintLimit

#Region "Members"
    ''' <summary>
    ''' These members have no initializers; the constructor sets them to "Off" and a new
    ''' CPrintLimitList, so Copy, Equals and IsEnable do not meet Nothing on a new instance.
    ''' </summary>
    Private myEnable As String
    Private myPermissionAddressList As CPrintLimitList
#End Region

#Region "property"
    ''' <summary>
    ''' Printing restrictions by reception address
    ''' </summary>
    ''' <value>On / Off</value>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' Printing restrictions list
    ''' </summary>
    ''' <value>CPrintLimitList</value>
    <XmlArray(Form:=XmlSchemaForm.Unqualified), _
    XmlArrayItem(Type:=GetType(CPrintLimit), _
                 ElementName:="PermissionAddress", _
                 Form:=XmlSchemaForm.Unqualified)> _
    Public Property PermissionAddressList() As CPrintLimitList
        Get
            Return myPermissionAddressList
        End Get
        Set(ByVal Value As CPrintLimitList)
            myPermissionAddressList = Value
        End Set
    End Property

#End Region

#Region "const definition"
    Private Const Enable_On As String = "On"
    Private Const Enable_Off As String = "Off"
#End Region

#Region "Constractor"
    Public Sub New()
        myEnable = Enable_Off
        myPermissionAddressList = New CPrintLimitList()
    End Sub
#End Region

#Region "methods"

    ''' <summary>
    ''' copy
    ''' </summary>
    Public Function Copy() As CMailReceivePrintLimit
        Dim objInfo As CMailReceivePrintLimit

        objInfo = New CMailReceivePrintLimit()

        objInfo.Enable = Enable
        objInfo.PermissionAddressList = PermissionAddressList.Copy()

        Return objInfo
    End Function

    ''' <summary>
    ''' Equals method
    ''' </summary>
    Overloads Function Equals(ByVal objInfo As CMailReceivePrintLimit) As Boolean

        With objInfo
            ' The Enable text is compared ordinally, so "On" and "on" differ; a Nothing objInfo
            ' throws a NullReferenceException here.
            If Not Enable.Equals(.Enable) Then
                Return False
            End If
            If Not PermissionAddressList.Equals(.PermissionAddressList) Then
                Return False
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Printing restrictions by reception address(True / False)
    ''' </summary>
    ''' <returns>True / False</returns>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Only the exact text "On" reads True, so "on" or "True" read False. The setter writes
            ' only "On" or "Off", unlike CMailReceive's Enable, which holds "True" and "False".
            If myEnable = Enable_On Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal blnOnOff As Boolean)
            If blnOnOff Then
                myEnable = Enable_On
            Else
                myEnable = Enable_Off
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
