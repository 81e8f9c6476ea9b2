' Parses an XML message and copies two parts of it into the caller's device network setting
' object. The text of the first Pswc/Enable element goes into PswcEnable. The first AndroidPanel
' element, if there is one, is rebuilt into a panel object with XmlSerializer. The result is False
' when Pswc/Enable is absent or deserialization yields Nothing. Otherwise it is True, including
' when the message has no AndroidPanel element.
Option Explicit On
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.XPath
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DataObjectV521_EnumVersionInfo = DRADEVIO.bt.psa.v4.DataObjectV521.CEnum.EnumVersionInfo

Imports DRADEVIO.bt.psa.v4.Utility


Namespace Utility
Partial Public Class CMessageUtility


#Region "SetDeviceNetworkSetting"
    '--------------------------------------------------------------------
    ' SetDeviceNetworkSetting
    ' 機能：装置設定上書き
    ' 返り値:True:成功 False:失敗
    '--------------------------------------------------------------------
    ''' <summary>
    ''' 機能：装置設定上書きメソッド
    ''' </summary>
    ''' <param name="xmlMessage">対象のXMLメッセージ</param>
    ''' <param name="MessageNamespace">名前空間を含んだメッセージの文字列 </param>
    ''' <param name="DeviceNetworkSetting">装置設定（出力）</param>
    ''' <returns>
    ''' [ True ] ： 処理成功<br/>
    ''' [ False ] ： 処理失敗<br/>
    ''' </returns>
    '''
    Public Shared Function SetDeviceNetworkSetting_AndroidPanel(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                            ByRef DeviceNetworkSetting As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting) _
                             As Boolean
        Dim xmlDocument As New Xml.XmlDocument
        ' With no resolver, loading the message fetches no external DTDs or entities.
        xmlDocument.XmlResolver = Nothing
        ' A malformed message throws here. A message without a Pswc/Enable element returns False
        ' on the next step.
        xmlDocument.LoadXml(xmlMessage)

        '// Pswc
        Dim pswcEnableNode As System.Xml.XmlNode = xmlDocument.SelectSingleNode("//Pswc/Enable")
        If (pswcEnableNode Is Nothing) Then
            Return False
        End If
        ' PswcEnable is written before the AndroidPanel step, so it stays updated even when the
        ' method later returns False.
        DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText
        Dim ns As System.Xml.XmlNamespaceManager
        ns = New System.Xml.XmlNamespaceManager(xmlDocument.NameTable)
        ns.AddNamespace("m", MessageNamespace)

        '// AndroidPanel
        Dim selectSingleNode As System.Xml.XmlNode = xmlDocument.SelectSingleNode("//AndroidPanel")
        If (selectSingleNode IsNot Nothing) Then
            Dim deserializeObj As New System.Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.CAndroidPanel))
            ' OuterXml makes AndroidPanel itself the root, which XmlSerializer must match to the
            ' type's root element or it throws InvalidOperationException.
            Dim obj As Object = deserializeObj.Deserialize(New System.IO.StringReader(selectSingleNode.OuterXml))
            If (obj IsNot Nothing) Then
                DeviceNetworkSetting.AndroidPanel = DirectCast(obj, Network.CAndroidPanel)
                Return True
            Else
                Return False
            End If
        End If

        ' With no AndroidPanel element, DeviceNetworkSetting.AndroidPanel keeps its previous
        ' value.
        SetDeviceNetworkSetting_AndroidPanel = True
        Exit Function
    End Function

#End Region

End Class

End Namespace
