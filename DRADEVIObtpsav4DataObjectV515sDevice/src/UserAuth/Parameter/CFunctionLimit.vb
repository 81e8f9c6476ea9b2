Namespace UserAuth.Parameter
''' <summary>
''' 機能使用制限クラス
''' </summary>
<Xml.Serialization.XmlType(TypeName:="FunctionLimit")> _
Public Class CFunctionLimit

#Region "Constants"
    ''' <summary>
    ''' These are the exact wire values. Several constants share the text "On" or "Off", so they are
    ''' interchangeable at run time.
    ''' </summary>
    Public Const FUNC_EnableScanToUsb_ON As String = "On"
    Public Const FUNC_EnableScanToUsb_OFF As String = "Off"
    Public Const FUNC_AddressManualInput_ON As String = "On"
    Public Const FUNC_AddressManualInput_OFF As String = "Off"
    Public Const FUNC_AddressManualInput_FAXONLY As String = "FaxOnly"
    Public Const FUNC_COMMON_ON As String = "On"
    Public Const FUNC_COMMON_OFF As String = "Off"
    Public Const FUNC_ENABLE_ALL As String = "All"
    Public Const FUNC_ENABLE_BLACKONLY As String = "BlackOnly"
#End Region

#Region "variable"
    ''' <summary>印刷利用許可(True/False/All/BlackOnly)</summary>
    Private myEnablePrint As String
    ''' <summary>スキャン利用許可(True/False/All/BlackOnly)</summary>
    Private myEnableScan As String
    ''' <summary>メール送信利用許可(True/False/All/BlackOnly)</summary>
    Private myEnablePrintSend As String
    ''' <summary>コピー利用許可(True/False/All/BlackOnly)</summary>
    Private myEnableCopy As String
    ''' <summary>FAX送信利用許可(True/False)</summary>
    Private myEnableFaxSend As String
    ''' <summary>BOX利用許可(True/False)</summary>
    Private myEnableBox As String
    ''' <summary>Modifica Flag</summary>
    Private myModifyFlag As Boolean
    ''' <summary>USBメモリスキャン利用許可(On/Off)</summary>
    Private myEnableScanToUsb As String
    ''' <summary>住所録手入力利用許可(On/FaxOnly/Off)</summary>
    Private myEnableAddressManualInput As String
    ''' <summary>カラー印刷ジョブ制限(On/Off)</summary>
    Private myEnablePrintColorJobLimit As String

    ''' <summary>
    ''' These four hold On/Off through FUNC_COMMON_ON and FUNC_COMMON_OFF. Their Boolean wrappers
    ''' read only "On" as True.
    ''' </summary>
    Private myEnableMobilePrint As String
    Private myEnableWebBrowser As String
    Private myEnableAuthDevice As String
    Private myEnableUsbRead As String

    ''' <summary>
    ''' The "2" fields default to Off in both New and SetDefault. They are copied and compared like
    ''' the rest but have no Boolean wrapper.
    ''' </summary>
    Private myEnablePrint2 As String
    Private myEnablePrintSend2 As String
    Private myEnableScan2 As String
    Private myEnableCopy2 As String
    Private myEnableFaxSend2 As String
#End Region

#Region "public property"
    Public Property EnablePrint() As String
        Get
            Return myEnablePrint
        End Get
        Set(ByVal value As String)
            myEnablePrint = value
        End Set
    End Property
    Public Property EnableScan() As String
        Get
            Return myEnableScan
        End Get
        Set(ByVal value As String)
            myEnableScan = value
        End Set
    End Property
    Public Property EnablePrintSend() As String
        Get
            Return myEnablePrintSend
        End Get
        Set(ByVal value As String)
            myEnablePrintSend = value
        End Set
    End Property
    Public Property EnableCopy() As String
        Get
            Return myEnableCopy
        End Get
        Set(ByVal value As String)
            myEnableCopy = value
        End Set
    End Property
    Public Property EnableFaxSend() As String
        Get
            Return myEnableFaxSend
        End Get
        Set(ByVal value As String)
            myEnableFaxSend = value
        End Set
    End Property
    Public Property EnableBox() As String
        Get
            Return myEnableBox
        End Get
        Set(ByVal value As String)
            myEnableBox = value
        End Set
    End Property
    Public Property EnableScanToUsb() As String
        Get
            Return myEnableScanToUsb
        End Get
        Set(ByVal value As String)
            myEnableScanToUsb = value
        End Set
    End Property
    ''' <summary>
    ''' ModifyFlag is serialized, but Copy does not copy it and Equals does not compare it. A copy
    ''' always starts with False.
    ''' </summary>
    Public Property ModifyFlag() As Boolean
        Get
            Return myModifyFlag
        End Get
        Set(ByVal value As Boolean)
            myModifyFlag = value
        End Set
    End Property
    Public Property EnableAddressManualInput() As String
        Get
            Return myEnableAddressManualInput
        End Get
        Set(ByVal value As String)
            myEnableAddressManualInput = value
        End Set
    End Property
    Public Property EnablePrintColorJobLimit() As String
        Get
            Return myEnablePrintColorJobLimit
        End Get
        Set(ByVal value As String)
            myEnablePrintColorJobLimit = value
        End Set
    End Property
    Public Property EnableMobilePrint() As String
        Get
            Return myEnableMobilePrint
        End Get
        Set(ByVal value As String)
            myEnableMobilePrint = value
        End Set
    End Property
    Public Property EnableWebBrowser() As String
        Get
            Return myEnableWebBrowser
        End Get
        Set(ByVal value As String)
            myEnableWebBrowser = value
        End Set
    End Property
    Public Property EnableAuthDevice() As String
        Get
            Return myEnableAuthDevice
        End Get
        Set(ByVal value As String)
            myEnableAuthDevice = value
        End Set
    End Property
    Public Property EnableUsbRead() As String
        Get
            Return myEnableUsbRead
        End Get
        Set(ByVal value As String)
            myEnableUsbRead = value
        End Set
    End Property
    Public Property EnablePrint2() As String
        Get
            Return myEnablePrint2
        End Get
        Set(ByVal value As String)
            myEnablePrint2 = value
        End Set
    End Property
    Public Property EnablePrintSend2() As String
        Get
            Return myEnablePrintSend2
        End Get
        Set(ByVal value As String)
            myEnablePrintSend2 = value
        End Set
    End Property
    Public Property EnableScan2() As String
        Get
            Return myEnableScan2
        End Get
        Set(ByVal value As String)
            myEnableScan2 = value
        End Set
    End Property
    Public Property EnableCopy2() As String
        Get
            Return myEnableCopy2
        End Get
        Set(ByVal value As String)
            myEnableCopy2 = value
        End Set
    End Property
    Public Property EnableFaxSend2() As String
        Get
            Return myEnableFaxSend2
        End Get
        Set(ByVal value As String)
            myEnableFaxSend2 = value
        End Set
    End Property
#End Region

#Region "constructor"
    ''' <summary>
    ''' The six main functions start as the text "True". The rest start as Off.
    ''' </summary>
    Public Sub New()
        ' DefaultデータはEntityでセット.
        myEnablePrint = "True"
        myEnableScan = "True"
        myEnablePrintSend = "True"
        myEnableCopy = "True"
        myEnableFaxSend = "True"
        myEnableBox = "True"
        ' ScanToUsb starts Off here, but SetDefault sets it On. A new object and a reset one
        ' therefore differ in this field and are not Equal.
        myEnableScanToUsb = FUNC_EnableScanToUsb_OFF
        myEnableAddressManualInput = FUNC_AddressManualInput_OFF
        ' The color job limit and the later fields use On/Off text, not True/False.
        myEnablePrintColorJobLimit = FUNC_COMMON_OFF
        myEnableMobilePrint = FUNC_COMMON_OFF
        myEnableWebBrowser = FUNC_COMMON_OFF
        myEnableAuthDevice = FUNC_COMMON_OFF
        myEnableUsbRead = FUNC_COMMON_OFF
        myEnablePrint2 = FUNC_COMMON_OFF
        myEnablePrintSend2 = FUNC_COMMON_OFF
        myEnableScan2 = FUNC_COMMON_OFF
        myEnableCopy2 = FUNC_COMMON_OFF
        myEnableFaxSend2 = FUNC_COMMON_OFF
    End Sub
#End Region

#Region "public methods"
    ''' <summary>
    ''' Every string field is copied. Strings are immutable, so the duplicate is independent.
    ''' </summary>
    Public Function Copy() As CFunctionLimit
        Dim target As New CFunctionLimit
        With target
            .EnablePrint = EnablePrint
            .EnableScan = EnableScan
            .EnablePrintSend = EnablePrintSend
            .EnableCopy = EnableCopy
            .EnableFaxSend = EnableFaxSend
            .EnableBox = EnableBox
            .EnableScanToUsb = EnableScanToUsb
            .EnableAddressManualInput = EnableAddressManualInput
            .EnablePrintColorJobLimit = EnablePrintColorJobLimit
            .EnableMobilePrint = EnableMobilePrint
            .EnableWebBrowser = EnableWebBrowser
            .EnableAuthDevice = EnableAuthDevice
            .EnableUsbRead = EnableUsbRead
            .EnablePrint2 = EnablePrint2
            .EnablePrintSend2 = EnablePrintSend2
            .EnableScan2 = EnableScan2
            .EnableCopy2 = EnableCopy2
            .EnableFaxSend2 = EnableFaxSend2
        End With
        Return target
    End Function

    ''' <summary>
    ''' ToLower is called on every field of both objects, so no field may be Nothing, and objInfo
    ''' must not be Nothing either. Case is ignored, so "True" matches "true". "True" and "All"
    ''' still differ, although both read as enabled.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CFunctionLimit) As Boolean
        With objInfo
            '許可判定の場合はすべて小文字に変換して比較する
            If Not EnablePrint.ToLower.Equals(.EnablePrint.ToLower) Then Return False
            If Not EnableScan.ToLower.Equals(.EnableScan.ToLower) Then Return False
            If Not EnablePrintSend.ToLower.Equals(.EnablePrintSend.ToLower) Then Return False
            If Not EnableCopy.ToLower.Equals(.EnableCopy.ToLower) Then Return False
            If Not EnableFaxSend.ToLower.Equals(.EnableFaxSend.ToLower) Then Return False
            If Not EnableBox.ToLower.Equals(.EnableBox.ToLower) Then Return False
            If Not EnableScanToUsb.ToLower.Equals(.EnableScanToUsb.ToLower) Then Return False
            If Not EnableAddressManualInput.ToLower.Equals(.EnableAddressManualInput.ToLower) Then Return False
            If Not EnablePrintColorJobLimit.ToLower.Equals(.EnablePrintColorJobLimit.ToLower) Then Return False
            If Not EnableMobilePrint.ToLower.Equals(.EnableMobilePrint.ToLower) Then Return False
            If Not EnableWebBrowser.ToLower.Equals(.EnableWebBrowser.ToLower) Then Return False
            If Not EnableAuthDevice.ToLower.Equals(.EnableAuthDevice.ToLower) Then Return False
            If Not EnableUsbRead.ToLower.Equals(.EnableUsbRead.ToLower) Then Return False
            If Not EnablePrint2.ToLower.Equals(.EnablePrint2.ToLower) Then Return False
            If Not EnablePrintSend2.ToLower.Equals(.EnablePrintSend2.ToLower) Then Return False
            If Not EnableScan2.ToLower.Equals(.EnableScan2.ToLower) Then Return False
            If Not EnableCopy2.ToLower.Equals(.EnableCopy2.ToLower) Then Return False
            If Not EnableFaxSend2.ToLower.Equals(.EnableFaxSend2.ToLower) Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' デフォルトを設定する
    ''' </summary>
    Public Sub SetDefault()
        ' CStr(True) gives "True", the same text the constructor writes. Equals ignores case
        ' anyway.
        myEnablePrint = CStr(True)
        myEnableScan = CStr(True)
        myEnablePrintSend = CStr(True)
        myEnableCopy = CStr(True)
        myEnableFaxSend = CStr(True)
        myEnableBox = CStr(True)
        ' Unlike the constructor, this switches ScanToUsb On.
        myEnableScanToUsb = FUNC_EnableScanToUsb_ON
        myEnableAddressManualInput = FUNC_AddressManualInput_OFF
        myEnablePrintColorJobLimit = FUNC_COMMON_OFF
        myEnableMobilePrint = FUNC_COMMON_OFF
        myEnableWebBrowser = FUNC_COMMON_OFF
        myEnableAuthDevice = FUNC_COMMON_OFF
        myEnableUsbRead = FUNC_COMMON_OFF
        myEnablePrint2 = FUNC_COMMON_OFF
        myEnablePrintSend2 = FUNC_COMMON_OFF
        myEnableScan2 = FUNC_COMMON_OFF
        myEnableCopy2 = FUNC_COMMON_OFF
        myEnableFaxSend2 = FUNC_COMMON_OFF
    End Sub
#End Region

#Region "IModified"
    ''' <summary>
    ''' The Boolean views are XmlIgnore, so only the string fields are serialized. Setting one
    ''' writes "True" or "False" via CStr, which replaces a finer value such as "All" or
    ''' "BlackOnly".
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnablePrint() As Boolean
        Get
            Return convToBool(myEnablePrint)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr on a Boolean yields "True" or "False", which convToBool parses back to the same
            ' value.
            myEnablePrint = CStr(Value)
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableScan() As Boolean
        Get
            Return convToBool(myEnableScan)
        End Get
        Set(ByVal Value As Boolean)
            myEnableScan = CStr(Value)
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnablePrintSend() As Boolean
        Get
            Return convToBool(myEnablePrintSend)
        End Get
        Set(ByVal Value As Boolean)
            myEnablePrintSend = CStr(Value)
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableCopy() As Boolean
        Get
            Return convToBool(myEnableCopy)
        End Get
        Set(ByVal Value As Boolean)
            myEnableCopy = CStr(Value)
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableFaxSend() As Boolean
        Get
            Return convToBool(myEnableFaxSend)
        End Get
        Set(ByVal Value As Boolean)
            myEnableFaxSend = CStr(Value)
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableBox() As Boolean
        Get
            Return convToBool(myEnableBox)
        End Get
        Set(ByVal Value As Boolean)
            myEnableBox = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Only the text "On" reads as True. Empty or any other value reads as False, and the setter
    ''' writes only On or Off.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableScanToUsb() As Boolean
        Get
            ' Unlike the getters below, this one does not write Nothing or empty back as Off. Both
            ' simply read as False.
            If myEnableScanToUsb = FUNC_EnableScanToUsb_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myEnableScanToUsb = FUNC_EnableScanToUsb_ON
            Else
                myEnableScanToUsb = FUNC_EnableScanToUsb_OFF
            End If
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableAddressManualInput() As Boolean
        Get
            ' Reading has a side effect: Nothing or empty is stored back as Off before the check.
            If myEnableAddressManualInput Is Nothing OrElse myEnableAddressManualInput.Length = 0 Then
                myEnableAddressManualInput = FUNC_AddressManualInput_OFF
            End If
            ' The comparison ignores case, so "on" counts as True. "FaxOnly" reads as False, and
            ' any set replaces FaxOnly with On or Off.
            If myEnableAddressManualInput.ToUpper.Equals(FUNC_AddressManualInput_ON.ToUpper) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                ' Setting True writes "On", never "FaxOnly". FaxOnly can only come through the
                ' string property.
                myEnableAddressManualInput = FUNC_AddressManualInput_ON
            Else
                myEnableAddressManualInput = FUNC_AddressManualInput_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns ModifyFlag as stored. No method in this class changes it.
    ''' </summary>
    Public Function IsModified() As Boolean
        Return myModifyFlag
    End Function

    ''' <summary>
    ''' Always returns False. No field value makes this object report an error.
    ''' </summary>
    Public Function IsError() As Boolean
        Return False
    End Function
#End Region

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnablePrintColorJobLimit() As Boolean
        Get
            ' Nothing or empty is written back as Off on read, as for the address input. After
            ' that, only "On" reads as True.
            If myEnablePrintColorJobLimit Is Nothing OrElse myEnablePrintColorJobLimit.Length = 0 Then
                myEnablePrintColorJobLimit = FUNC_COMMON_OFF
            End If
            If myEnablePrintColorJobLimit = FUNC_COMMON_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myEnablePrintColorJobLimit = FUNC_COMMON_ON
            Else
                myEnablePrintColorJobLimit = FUNC_COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean.TryParse handles text such as "True" or "false" and ignores case and surrounding
    ''' whitespace. Otherwise "All", "On" and "BlackOnly" give True, and anything else, including
    ''' Nothing, gives False. For example, "BlackOnly" gives True and "Off" gives False.
    ''' </summary>
    Private Shared Function convToBool(ByVal target As String) As Boolean
        Dim result As Boolean
        If Boolean.TryParse(target, result) Then Return result
        ' These cases use Visual Basic string comparison, which follows the Option Compare
        ' setting, unlike TryParse.
        Select Case target
            Case FUNC_ENABLE_ALL, FUNC_COMMON_ON, FUNC_ENABLE_BLACKONLY
                Return True
            Case FUNC_COMMON_OFF
                Return False
            Case Else
                Return False
        End Select
    End Function

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableMobilePrint() As Boolean
        Get
            ' Nothing or empty is written back as Off on read, and only "On" reads as True.
            ' WebBrowser, AuthDevice and UsbRead below follow the same rule.
            If myEnableMobilePrint Is Nothing OrElse myEnableMobilePrint.Length = 0 Then
                myEnableMobilePrint = FUNC_COMMON_OFF
            End If
            If myEnableMobilePrint = FUNC_COMMON_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myEnableMobilePrint = FUNC_COMMON_ON
            Else
                myEnableMobilePrint = FUNC_COMMON_OFF
            End If
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableWebBrowser() As Boolean
        Get
            If myEnableWebBrowser Is Nothing OrElse myEnableWebBrowser.Length = 0 Then
                myEnableWebBrowser = FUNC_COMMON_OFF
            End If
            If myEnableWebBrowser = FUNC_COMMON_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myEnableWebBrowser = FUNC_COMMON_ON
            Else
                myEnableWebBrowser = FUNC_COMMON_OFF
            End If
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableAuthDevice() As Boolean
        Get
            If myEnableAuthDevice Is Nothing OrElse myEnableAuthDevice.Length = 0 Then
                myEnableAuthDevice = FUNC_COMMON_OFF
            End If
            If myEnableAuthDevice = FUNC_COMMON_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myEnableAuthDevice = FUNC_COMMON_ON
            Else
                myEnableAuthDevice = FUNC_COMMON_OFF
            End If
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableUsbRead() As Boolean
        Get
            If myEnableUsbRead Is Nothing OrElse myEnableUsbRead.Length = 0 Then
                myEnableUsbRead = FUNC_COMMON_OFF
            End If
            If myEnableUsbRead = FUNC_COMMON_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myEnableUsbRead = FUNC_COMMON_ON
            Else
                myEnableUsbRead = FUNC_COMMON_OFF
            End If
        End Set
    End Property
End Class
End Namespace
