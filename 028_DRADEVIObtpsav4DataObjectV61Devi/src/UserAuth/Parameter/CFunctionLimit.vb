' Holds per-function permission settings as text, and its XmlType and XmlIgnore attributes make
' XmlSerializer write only the public string properties and ModifyFlag, while the Boolean IsEnable
' views translate that text for callers. Two encodings live side by side. Six fields keep Boolean
' text such as "True" and are read through convToBool, which also accepts "On", "All" and
' "BlackOnly"; the rest start at "Off" and are read by comparing with the On/Off constants. Copy
' builds a fresh instance and carries every string across, Equals compares every string ignoring
' case, and SetDefault rewrites all settings but leaves ModifyFlag alone. Several Boolean getters,
' including those for file upload and download, write "Off" back into an empty field, so reading
' them can change what a later Equals or serialization sees.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    ''' <summary>
    '''   Properties of the FunctionLimit parameter.
    ''' </summary>
    <XmlType(TypeName:="FunctionLimit")> _
    Public Class CFunctionLimit
        ''' <summary>
        ''' These six fields hold Boolean text: they start as "True", are read through convToBool,
        ''' and the matching IsEnable setters write back "True" or "False", never "On".
        ''' </summary>
        Private myEnablePrint As String = "True"
        Private myEnableScan As String = "True"
        Private myEnablePrintSend As String = "True"
        Private myEnableCopy As String = "True"
        Private myEnableFaxSend As String = "True"
        Private myEnableBox As String = "True"
        ''' <summary>
        ''' Nothing in this class sets this flag. It changes only through the ModifyFlag property,
        ''' Copy does not carry it over, SetDefault leaves it alone and Equals never compares it.
        ''' </summary>
        Private myModifyFlag As Boolean
        ''' <summary>
        ''' On/Off fields start as "Off", but SetDefault sets ScanToUsb to "On", so a freshly
        ''' constructed object and one passed through SetDefault differ in this field.
        ''' </summary>
        Private myEnableScanToUsb As String = "Off"
        ''' <summary>
        ''' May also hold "FaxOnly", a third state that only arrives through the string property;
        ''' IsEnableAddressManualInput reads it as False and its setter can never produce it.
        ''' </summary>
        Private myEnableAddressManualInput As String = "Off"
        ''' <summary>
        ''' From here down every field starts as "Off", which is also the value SetDefault writes
        ''' for each of them.
        ''' </summary>
        Private myEnablePrintColorJobLimit As String = "Off"
        Private myEnableMobilePrint As String = "Off"
        Private myEnableWebBrowser As String = "Off"
        Private myEnableAuthDevice As String = "Off"
        Private myEnableUsbRead As String = "Off"
        ''' <summary>
        ''' The five fields ending in 2 have no Boolean view in this class, so callers read and
        ''' write their text directly; Copy, Equals and SetDefault still cover them.
        ''' </summary>
        Private myEnablePrint2 As String = "Off"
        Private myEnablePrintSend2 As String = "Off"
        Private myEnableScan2 As String = "Off"
        Private myEnableCopy2 As String = "Off"
        Private myEnableFaxSend2 As String = "Off"
        ''' <summary>
        ''' The file upload and download fields use On/Off text and, unlike the fields ending in 2,
        ''' have Boolean views in IsEnableFileUpload and IsEnableFileDownload.
        ''' </summary>
        Private myEnableFileUpload As String = "Off"
        Private myEnableFileDownload As String = "Off"

        ''' <summary>
        ''' The constant sets overlap: every ON constant is "On" and every OFF constant is "Off", so
        ''' text written through one set compares equal to text written through another.
        ''' </summary>
        Public Const FUNC_EnableScanToUsb_ON As String = "On"
        Public Const FUNC_EnableScanToUsb_OFF As String = "Off"

        Public Const FUNC_AddressManualInput_ON As String = "On"
        Public Const FUNC_AddressManualInput_OFF As String = "Off"
        ''' <summary>
        ''' No setter here writes this value; it only names the third AddressManualInput state that
        ''' may arrive as text.
        ''' </summary>
        Public Const FUNC_AddressManualInput_FAXONLY As String = "FaxOnly"

        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"
        ''' <summary>
        ''' "All" and "BlackOnly" are recognised only by convToBool, which maps both to True; the
        ''' On/Off getters read them as False.
        ''' </summary>
        Public Const FUNC_ENABLE_ALL As String = "All"
        Public Const FUNC_ENABLE_BLACKONLY As String = "BlackOnly"

        '''<summary>
        ''' Specify whether the Print should be  enable/disable.
        '''</summary>
        Public Property EnablePrint() As String
            Get
                ' Returns the stored text unconverted; this property, not the Boolean view, is
                ' what XmlSerializer and Equals work with.
                Return myEnablePrint
            End Get
            Set(ByVal value As String)
                ' Stores any text unchecked; a Nothing stored here makes Equals throw later,
                ' because Equals calls ToLower on every value.
                myEnablePrint = value
            End Set
        End Property
        '''<summary>
        ''' Specify whether the Scan should be enable/disable.
        '''</summary>
        Public Property EnableScan() As String
            Get
                Return myEnableScan
            End Get
            Set(ByVal value As String)
                ' Same unchecked store as EnablePrint; IsEnableScan reads this text through
                ' convToBool.
                myEnableScan = value
            End Set
        End Property
        '''<summary>
        ''' Specify whether the PrintSend should be  enable/disable.
        '''</summary>
        Public Property EnablePrintSend() As String
            Get
                Return myEnablePrintSend
            End Get
            Set(ByVal value As String)
                ' Read as a Boolean through IsEnablePrintSend and convToBool, so "True", "On",
                ' "All" and "BlackOnly" all count as enabled.
                myEnablePrintSend = value
            End Set
        End Property
        '''<summary>
        ''' Specify whether the Copy should be  enable/disable.
        '''</summary>
        Public Property EnableCopy() As String
            Get
                Return myEnableCopy
            End Get
            Set(ByVal value As String)
                ' Stored as text; IsEnableCopy gives the Boolean reading through convToBool.
                myEnableCopy = value
            End Set
        End Property
        '''<summary>
        ''' Specify whether the FaxSend should be  enable/disable.
        '''</summary>
        Public Property EnableFaxSend() As String
            Get
                Return myEnableFaxSend
            End Get
            Set(ByVal value As String)
                ' Stored as text; IsEnableFaxSend gives the Boolean reading through convToBool.
                myEnableFaxSend = value
            End Set
        End Property
        '''<summary>
        ''' Specify whether the Box should be  enable/disable.
        '''</summary>
        Public Property EnableBox() As String
            Get
                Return myEnableBox
            End Get
            Set(ByVal value As String)
                ' Stored as text; IsEnableBox gives the Boolean reading through convToBool.
                myEnableBox = value
            End Set
        End Property

        '''<summary>
        ''' Specify whether the ScanToUsb should be  enable/disable.
        '''</summary>
        Public Property EnableScanToUsb() As String
            Get
                ' Returns the stored text as is; IsEnableScanToUsb is the only code here that
                ' interprets it, by comparing it with "On".
                Return myEnableScanToUsb
            End Get
            Set(ByVal value As String)
                ' Accepts any text; anything other than "On" reads as False through
                ' IsEnableScanToUsb.
                myEnableScanToUsb = value
            End Set
        End Property

        '''<summary>
        ''' Specify whether this information had been modified or not.
        '''</summary>
        ''' <remarks></remarks>
        Public Property ModifyFlag() As Boolean
            Get
                ' Because ModifyFlag is a public read/write property without XmlIgnore,
                ' XmlSerializer writes it out along with the settings; IsModified exposes the same
                ' flag as a method.
                Return myModifyFlag
            End Get
            Set(ByVal value As Boolean)
                ' No setter here raises the flag, so its value reflects only what callers assign
                ' through this property.
                myModifyFlag = value
            End Set
        End Property


        '''<summary>
        ''' Specify whether the AddressManualInput should be  enable/disable.
        '''</summary>
        Public Property EnableAddressManualInput() As String
            Get
                ' Text may be "On", "Off" or "FaxOnly" and is returned as stored, even though
                ' IsEnableAddressManualInput may rewrite an empty value to "Off".
                Return myEnableAddressManualInput
            End Get
            Set(ByVal value As String)
                myEnableAddressManualInput = value
            End Set
        End Property

        '''<summary>
        ''' Specify whether the PrintColorJobLimit should be  On/Off
        '''</summary>
        Public Property EnablePrintColorJobLimit() As String
            Get
                ' Unlike the first six settings, this text reads True through
                ' IsEnablePrintColorJobLimit only when it is "On", not when it is "True" or "All".
                Return myEnablePrintColorJobLimit
            End Get
            Set(ByVal value As String)
                myEnablePrintColorJobLimit = value
            End Set
        End Property
        '''<summary>
        ''' Specify whether the EnableMobilePrint should be  enable/disable.
        '''</summary>
        Public Property EnableMobilePrint() As String
            Get
                ' On/Off text; IsEnableMobilePrint gives the Boolean view and replaces an empty
                ' value with "Off" when read.
                Return myEnableMobilePrint
            End Get
            Set(ByVal value As String)
                myEnableMobilePrint = value
            End Set
        End Property

        '''<summary>
        ''' Specify whether the EnableWebBrowser should be  enable/disable.
        '''</summary>
        Public Property EnableWebBrowser() As String
            Get
                ' On/Off text; IsEnableWebBrowser gives the Boolean view and replaces an empty
                ' value with "Off" when read.
                Return myEnableWebBrowser
            End Get
            Set(ByVal value As String)
                myEnableWebBrowser = value
            End Set
        End Property

        '''<summary>
        ''' Specify whether the EnableAuthDevice should be  enable/disable.
        '''</summary>
        Public Property EnableAuthDevice() As String
            Get
                ' On/Off text; IsEnableAuthDevice gives the Boolean view and replaces an empty
                ' value with "Off" when read.
                Return myEnableAuthDevice
            End Get
            Set(ByVal value As String)
                myEnableAuthDevice = value
            End Set
        End Property

        '''<summary>
        ''' Specify whether the EnableUsbRead should be  enable/disable.
        '''</summary>
        Public Property EnableUsbRead() As String
            Get
                ' On/Off text; IsEnableUsbRead gives the Boolean view and replaces an empty value
                ' with "Off" when read.
                Return myEnableUsbRead
            End Get
            Set(ByVal value As String)
                myEnableUsbRead = value
            End Set
        End Property

        '''<summary>
        ''' Specify whether the EnableFileUpload should be  enable/disable.
        '''</summary>
        Public Property EnableFileUpload() As String
            Get
                ' Returns the upload text as stored, even before IsEnableFileUpload has turned an
                ' empty value into "Off".
                Return myEnableFileUpload
            End Get
            Set(ByVal value As String)
                ' Accepts any text; only "On" reads as True through IsEnableFileUpload, so "True"
                ' or "All" read False.
                myEnableFileUpload = value
            End Set
        End Property

        '''<summary>
        ''' Specify whether the EnableFileDownload should be  enable/disable.
        '''</summary>
        Public Property EnableFileDownload() As String
            Get
                ' Returns the download text as stored; IsEnableFileDownload interprets it with the
                ' same On/Off rule as upload.
                Return myEnableFileDownload
            End Get
            Set(ByVal value As String)
                myEnableFileDownload = value
            End Set
        End Property

        '''<summary>
        ''' Specify whether the EnablePrint of Favor2 should be  enable/disable.
        '''</summary>
        Public Property EnablePrint2() As String
            Get
                ' This and the following settings ending in 2 keep On/Off text with no Boolean
                ' view here; they start as "Off" and SetDefault returns them to "Off".
                Return myEnablePrint2
            End Get
            Set(ByVal Value As String)
                myEnablePrint2 = Value
            End Set
        End Property
        '''<summary>
        ''' Specify whether the EnablePrintSend of Favor2 should be  enable/disable.
        '''</summary>
        Public Property EnablePrintSend2() As String
            Get
                Return myEnablePrintSend2
            End Get
            Set(ByVal Value As String)
                myEnablePrintSend2 = Value
            End Set
        End Property
        '''<summary>
        ''' Specify whether the EnableScan of Favor2 should be  enable/disable.
        '''</summary>
        Public Property EnableScan2() As String
            Get
                Return myEnableScan2
            End Get
            Set(ByVal Value As String)
                myEnableScan2 = Value
            End Set
        End Property
        '''<summary>
        ''' Specify whether the EnableCopy of Favor2 should be  enable/disable.
        '''</summary>
        Public Property EnableCopy2() As String
            Get
                Return myEnableCopy2
            End Get
            Set(ByVal Value As String)
                myEnableCopy2 = Value
            End Set
        End Property
        '''<summary>
        ''' Specify whether the EnableFax of Favor2 should be  enable/disable.
        '''</summary>
        Public Property EnableFaxSend2() As String
            Get
                Return myEnableFaxSend2
            End Get
            Set(ByVal Value As String)
                myEnableFaxSend2 = Value
            End Set
        End Property


        '''<summary>
        ''' All Properties (except myModifyFlag) are Copied to another FunctionLimit object for return value.
        '''</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CFunctionLimit
            ' The new instance starts from the field initializers, so its ModifyFlag is False
            ' whatever this object's flag holds.
            Dim objCopy As New CFunctionLimit()
            With objCopy
                ' Each value passes through the public setters as raw text without normalisation,
                ' so "FaxOnly", empty strings or Nothing survive the copy; strings cannot be
                ' changed in place, so copy and source stay independent.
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
                .EnableFileUpload = EnableFileUpload
                ' Every string setting, upload and download included, is listed here and again in
                ' Equals; a setting left out of either list would be lost by copies or ignored by
                ' comparisons.
                .EnableFileDownload = EnableFileDownload
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Compare a FunctionLimit with self FunctionLimit.
        ''' </summary>
        ''' <param name="objInfo">
        ''' CFunctionLimit: A sent FunctionLimit for compare.
        ''' </param>
        ''' <returns>
        '''  Both FunctionLimit have same data, return true. 
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFunctionLimit) As Boolean
            ' Declared Overloads, so it runs only when the argument is typed CFunctionLimit;
            ' passing an Object uses the inherited reference comparison. objInfo must not be
            ' Nothing, because the first member access in the With block would throw.
            With objInfo
                ' ToLower on both sides makes each test case-insensitive, so "True" equals "TRUE",
                ' but "True" and "On" differ even though convToBool reads both as True; a Nothing
                ' value on either side throws.
                If Not EnablePrint.ToLower().Equals(.EnablePrint.ToLower()) Then Return False
                If Not EnableScan.ToLower().Equals(.EnableScan.ToLower()) Then Return False
                If Not EnablePrintSend.ToLower().Equals(.EnablePrintSend.ToLower()) Then Return False
                If Not EnableCopy.ToLower().Equals(.EnableCopy.ToLower()) Then Return False
                If Not EnableFaxSend.ToLower().Equals(.EnableFaxSend.ToLower()) Then Return False
                If Not EnableBox.ToLower().Equals(.EnableBox.ToLower()) Then Return False
                If Not EnableScanToUsb.ToLower().Equals(.EnableScanToUsb.ToLower()) Then Return False
                ' Compares stored text, so an empty value and "Off" are unequal unless
                ' IsEnableAddressManualInput has already rewritten the empty one.
                If Not EnableAddressManualInput.ToLower().Equals(.EnableAddressManualInput.ToLower()) Then Return False
                If Not EnablePrintColorJobLimit.ToLower().Equals(.EnablePrintColorJobLimit.ToLower()) Then Return False
                If Not EnableMobilePrint.ToLower().Equals(.EnableMobilePrint.ToLower()) Then Return False
                If Not EnableWebBrowser.ToLower().Equals(.EnableWebBrowser.ToLower()) Then Return False
                If Not EnableAuthDevice.ToLower().Equals(.EnableAuthDevice.ToLower()) Then Return False
                If Not EnableUsbRead.ToLower().Equals(.EnableUsbRead.ToLower()) Then Return False
                If Not EnablePrint2.ToLower().Equals(.EnablePrint2.ToLower()) Then Return False
                If Not EnablePrintSend2.ToLower().Equals(.EnablePrintSend2.ToLower()) Then Return False
                If Not EnableScan2.ToLower().Equals(.EnableScan2.ToLower()) Then Return False
                If Not EnableCopy2.ToLower().Equals(.EnableCopy2.ToLower()) Then Return False
                If Not EnableFaxSend2.ToLower().Equals(.EnableFaxSend2.ToLower()) Then Return False
                ' Upload and download are compared the same way, so an empty upload value equals
                ' "Off" only after IsEnableFileUpload has rewritten it.
                If Not EnableFileUpload.ToLower().Equals(.EnableFileUpload.ToLower()) Then Return False
                ' The first mismatch returns False at once; ModifyFlag is never compared, so
                ' objects that differ only in that flag are equal.
                If Not EnableFileDownload.ToLower().Equals(.EnableFileDownload.ToLower()) Then Return False
            End With
            ' Reached only when all twenty string settings match.
            Return True
        End Function

        ''' <summary>
        ''' Set all properties to default values.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Assigning the Boolean True to a String field converts it to the text "True", so
            ' these six end up matching their initializers.
            myEnablePrint = True
            myEnableScan = True
            myEnablePrintSend = True
            myEnableCopy = True
            myEnableFaxSend = True
            myEnableBox = True
            ' Sets "On" while the field initializer gives "Off", so Equals reports a new instance
            ' and one after SetDefault as unequal.
            myEnableScanToUsb = FUNC_EnableScanToUsb_ON
            ' Returns AddressManualInput to "Off", discarding any "FaxOnly".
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
            ' Upload and download return to "Off", the same value as their initializers.
            myEnableFileUpload = FUNC_COMMON_OFF
            ' ModifyFlag is not reset here, so it keeps whatever value it had before.
            myEnableFileDownload = FUNC_COMMON_OFF
        End Sub

        ''' <summary>
        ''' Access to serialize IsEnablePrint variable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnablePrint() As Boolean
            Get
                ' convToBool reads "True", "On", "All" and "BlackOnly" as True; for example
                ' "BlackOnly" fails Boolean.TryParse and then matches the Select Case list.
                Return convToBool(myEnablePrint)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as "True" or "False" text, so setting True after
                ' "BlackOnly" replaces it with "True" and that distinction is lost.
                myEnablePrint = value
            End Set
        End Property

        ''' <summary>
        ''' Access to serialize IsEnableScan variable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnableScan() As Boolean
            Get
                ' Same conversion rules as IsEnablePrint, applied to the scan text.
                Return convToBool(myEnableScan)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False"; XmlIgnore keeps this Boolean view out of the XML, so
                ' only EnableScan is serialized.
                myEnableScan = value
            End Set
        End Property
        ''' <summary>
        ''' Access  to serialize IsEnablePrintSend variable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnablePrintSend() As Boolean
            Get
                ' Same convToBool reading; EnablePrintSend stays the serialized form.
                Return convToBool(myEnablePrintSend)
            End Get
            Set(ByVal value As Boolean)
                myEnablePrintSend = value
            End Set
        End Property
        ''' <summary>
        ''' Access to serialize IsEnableCopy variable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnableCopy() As Boolean
            Get
                ' Same convToBool reading for the copy setting; the setter stores "True" or
                ' "False".
                Return convToBool(myEnableCopy)
            End Get
            Set(ByVal value As Boolean)
                myEnableCopy = value
            End Set
        End Property
        ''' <summary>
        ''' Access to serizlize IsEnableFaxSend variable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnableFaxSend() As Boolean
            Get
                ' Same convToBool reading for the fax setting; the setter stores "True" or
                ' "False".
                Return convToBool(myEnableFaxSend)
            End Get
            Set(ByVal value As Boolean)
                myEnableFaxSend = value
            End Set
        End Property
        ''' <summary>
        ''' Access to serizlize IsEnableBox variable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnableBox() As Boolean
            Get
                ' Same convToBool reading for the box setting; the setter stores "True" or
                ' "False".
                Return convToBool(myEnableBox)
            End Get
            Set(ByVal value As Boolean)
                myEnableBox = value
            End Set
        End Property

        ''' <summary>
        ''' Access to serizlize IsEnableScanToUsb variable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnableScanToUsb() As Boolean
            Get
                ' The = operator treats Nothing as an empty string, so an unset value reads False
                ' without an exception; unlike the On/Off getters below, this one never rewrites
                ' the field.
                If (myEnableScanToUsb = FUNC_EnableScanToUsb_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    ' Only "On" or "Off" can be written through this Boolean view.
                    myEnableScanToUsb = FUNC_EnableScanToUsb_ON
                Else
                    myEnableScanToUsb = FUNC_EnableScanToUsb_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Access to serizlize IsEnableAddressManualInput variable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnableAddressManualInput() As Boolean
            Get
                ' This getter writes to the field: Nothing or an empty value becomes "Off", so
                ' reading it changes what Equals and the serializer see afterwards.
                If (String.IsNullOrEmpty(myEnableAddressManualInput)) Then
                    myEnableAddressManualInput = FUNC_AddressManualInput_OFF
                End If
                ' ToUpper on both sides makes the test case-insensitive, so "on" reads True, while
                ' "FaxOnly" and any other text read False.
                If (myEnableAddressManualInput.ToUpper().Equals(FUNC_AddressManualInput_ON.ToUpper())) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    ' Only "On" or "Off" is written, so a stored "FaxOnly" is replaced whenever a
                    ' Boolean is assigned.
                    myEnableAddressManualInput = FUNC_AddressManualInput_ON
                Else
                    myEnableAddressManualInput = FUNC_AddressManualInput_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Check has been modified or not.
        ''' </summary>
        ''' <returns>Return true, has been modified..</returns>
        ''' <remarks></remarks>
        Public Function IsModified() As Boolean
            ' Returns the value held by ModifyFlag; nothing in this class changes it.
            Return myModifyFlag
        End Function

        ''' <summary>
        ''' Return this function limit has error or not.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Always False: no setting is checked here, so unexpected text never counts as an
            ' error.
            Return False
        End Function

        ''' <summary>
        ''' Access EnablePrintColorJobLimit variable via type Boolean
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnablePrintColorJobLimit() As Boolean
            Get
                ' Replaces Nothing or empty with "Off" in the field itself before comparing, with
                ' the same side effect as IsEnableAddressManualInput.
                If String.IsNullOrEmpty(myEnablePrintColorJobLimit) Then
                    myEnablePrintColorJobLimit = FUNC_COMMON_OFF
                End If
                ' Compares only with "On", so "True", "All" and "BlackOnly" read False here even
                ' though convToBool would accept them.
                If (myEnablePrintColorJobLimit = FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    ' Writes On/Off text, the form this getter tests.
                    myEnablePrintColorJobLimit = FUNC_COMMON_ON
                Else
                    myEnablePrintColorJobLimit = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same read, normalise and compare pattern as IsEnablePrintColorJobLimit; XmlIgnore leaves
        ''' EnableMobilePrint as the only serialized form.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableMobilePrint() As Boolean
            Get
                If String.IsNullOrEmpty(myEnableMobilePrint) Then
                    myEnableMobilePrint = FUNC_COMMON_OFF
                End If
                If (myEnableMobilePrint = FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myEnableMobilePrint = FUNC_COMMON_ON
                Else
                    myEnableMobilePrint = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Web browser setting follows the same On/Off pattern; an empty value becomes "Off" on
        ''' first read.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableWebBrowser() As Boolean
            Get
                If String.IsNullOrEmpty(myEnableWebBrowser) Then
                    myEnableWebBrowser = FUNC_COMMON_OFF
                End If
                If (myEnableWebBrowser = FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myEnableWebBrowser = FUNC_COMMON_ON
                Else
                    myEnableWebBrowser = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same On/Off pattern for the auth device setting, including the write-back of "Off" on an
        ''' empty value.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableAuthDevice() As Boolean
            Get
                If String.IsNullOrEmpty(myEnableAuthDevice) Then
                    myEnableAuthDevice = FUNC_COMMON_OFF
                End If
                If (myEnableAuthDevice = FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myEnableAuthDevice = FUNC_COMMON_ON
                Else
                    myEnableAuthDevice = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same On/Off pattern for the USB read setting, including the write-back of "Off" on an
        ''' empty value.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableUsbRead() As Boolean
            Get
                If String.IsNullOrEmpty(myEnableUsbRead) Then
                    myEnableUsbRead = FUNC_COMMON_OFF
                End If
                If (myEnableUsbRead = FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myEnableUsbRead = FUNC_COMMON_ON
                Else
                    myEnableUsbRead = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of the upload text; XmlIgnore keeps it out of the XML, so EnableFileUpload
        ''' remains the serialized form.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableFileUpload() As Boolean
            Get
                ' Reading writes "Off" into an empty or Nothing field, so a later Equals or
                ' serialization sees "Off" instead of the empty value.
                If String.IsNullOrEmpty(myEnableFileUpload) Then
                    myEnableFileUpload = FUNC_COMMON_OFF
                End If
                ' Only "On" reads True; "True", "All" or "BlackOnly" read False here.
                If (myEnableFileUpload = FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    ' Writes "On" for True and "Off" for False, the two values the getter
                    ' distinguishes.
                    myEnableFileUpload = FUNC_COMMON_ON
                Else
                    myEnableFileUpload = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same read, normalise and compare pattern as IsEnableFileUpload, applied to the download
        ''' text.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnableFileDownload() As Boolean
            Get
                If String.IsNullOrEmpty(myEnableFileDownload) Then
                    myEnableFileDownload = FUNC_COMMON_OFF
                End If
                ' Only "On" reads True, so text written elsewhere as "True" reports download as
                ' disabled.
                If (myEnableFileDownload = FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myEnableFileDownload = FUNC_COMMON_ON
                Else
                    myEnableFileDownload = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Convert from(to) string to(from) boolean
        ''' </summary>
        ''' <param name="target">target value</param>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        Private Shared Function convToBool(ByVal target As String) As Boolean
            ' Maps the mixed encodings of the six Boolean-text settings onto a Boolean; it is
            ' Shared because it reads no instance state.
            Dim bln As Boolean
            ' Boolean.TryParse runs first because the initial and setter-written values are "True"
            ' or "False", which the Select list does not contain; it ignores case and surrounding
            ' white space, so " false " gives False.
            If Boolean.TryParse(target, bln) Then
                Return bln     'Ex. passed a string with value "True"
            End If

            ' Text that is not Boolean falls through to the constant list, where "All", "On" and
            ' "BlackOnly" give True.
            Select Case target
                Case FUNC_ENABLE_ALL _
                        , FUNC_COMMON_ON _
                        , FUNC_ENABLE_BLACKONLY
                    Return True
                ' "Off" and Case Else both return False.
                Case FUNC_COMMON_OFF
                    Return False
                Case Else
                    ' Any other text, including Nothing, an empty string or "FaxOnly", returns
                    ' False rather than raising an error.
                    Return False
            End Select
        End Function

    End Class

End Namespace
