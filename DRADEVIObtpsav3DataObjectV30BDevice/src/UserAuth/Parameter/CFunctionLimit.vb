' Holds which device functions a user may use, as text for XML serialization. Seven original flags
' start as "True" and are read by CBool-based wrappers. Thirteen later properties start empty;
' those with a Boolean wrapper are read by isTrue, which also accepts the device's "On". Copy
' duplicates all twenty texts, handing the later ones to copyLaterFunctions. Equals and SetDefault
' deal with the seven original flags only, so objects differing only in later properties compare
' equal, and a reset leaves later values in place.
Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CFunctionLimit
        Inherits Object

        Private myEnablePrint As String
        Private myEnableScan As String
        Private myEnablePrintSend As String
        Private myEnableCopy As String
        Private myEnableFaxSend As String
        Private myEnableBox As String
        Private myEnableOther As String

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

        Public Property EnableOther() As String
            Get
                Return myEnableOther
            End Get
            Set(ByVal value As String)
                myEnableOther = value
            End Set
        End Property

        ''' <summary>
        ''' All seven flags start allowed, written as "True" so the CBool getters can read them.
        ''' </summary>
        Public Sub New()
            myEnablePrint = CStr(True)
            myEnableScan = CStr(True)
            myEnablePrintSend = CStr(True)
            myEnableCopy = CStr(True)
            myEnableFaxSend = CStr(True)
            myEnableBox = CStr(True)
            myEnableOther = CStr(True)
        End Sub

        Public Function Copy() As CFunctionLimit
            ' New already sets every original flag to "True" and every later property to empty.
            ' The With block then overwrites the seven flags with this instance's values.
            Dim retObj As New CFunctionLimit

            With retObj
                .EnablePrint = EnablePrint
                .EnableScan = EnableScan
                .EnablePrintSend = EnablePrintSend
                .EnableCopy = EnableCopy
                .EnableFaxSend = EnableFaxSend
                .EnableBox = EnableBox
                .EnableOther = EnableOther
            End With
            ' The later properties are copied in a separate step. A new later property must be
            ' added there too, or a copy will hold it empty.
            copyLaterFunctions(retObj)

            Return retObj
        End Function

        ''' <summary>
        ''' Only the seven original flags are compared, ordinally and case-sensitively. For example,
        ''' "True" versus "true" is a mismatch, while differing EnableScanToUsb values still give
        ''' True. objInfo and the seven fields must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFunctionLimit) As Boolean

            With objInfo

                If EnablePrint.Equals(.EnablePrint) = False Then Return False
                If EnableScan.Equals(.EnableScan) = False Then Return False
                If EnablePrintSend.Equals(.EnablePrintSend) = False Then Return False
                If EnableCopy.Equals(.EnableCopy) = False Then Return False
                If EnableFaxSend.Equals(.EnableFaxSend) = False Then Return False
                If EnableBox.Equals(.EnableBox) = False Then Return False
                If EnableOther.Equals(.EnableOther) = False Then Return False

            End With

            Return True


        End Function

        ''' <summary>
        ''' Resets the same seven flags as the constructor; the later properties keep whatever they
        ''' hold.
        ''' </summary>
        Public Sub SetDefault()

            myEnablePrint = CStr(True)
            myEnableScan = CStr(True)
            myEnablePrintSend = CStr(True)
            myEnableCopy = CStr(True)
            myEnableFaxSend = CStr(True)
            myEnableBox = CStr(True)
            myEnableOther = CStr(True)

        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnablePrint() As Boolean
            Get

                ' CBool reads "True"/"False" in any case, and numeric text. The device's "On", or
                ' an empty value, makes it throw InvalidCastException, unlike the later wrappers
                ' that use isTrue.
                Return CBool(Me.myEnablePrint)

            End Get
            Set(ByVal value As Boolean)

                ' Writes "True" or "False", which the getter reads back.
                Me.myEnablePrint = CStr(value)

            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScan() As Boolean
            Get

                Return CBool(Me.myEnableScan)

            End Get
            Set(ByVal value As Boolean)

                Me.myEnableScan = CStr(value)

            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnablePrintSend() As Boolean
            Get

                Return CBool(Me.myEnablePrintSend)

            End Get
            Set(ByVal value As Boolean)

                Me.myEnablePrintSend = CStr(value)

            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableCopy() As Boolean
            Get

                Return CBool(Me.myEnableCopy)

            End Get
            Set(ByVal value As Boolean)

                Me.myEnableCopy = CStr(value)

            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableFaxSend() As Boolean
            Get

                Return CBool(Me.myEnableFaxSend)

            End Get
            Set(ByVal value As Boolean)

                Me.myEnableFaxSend = CStr(value)

            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableBox() As Boolean
            Get

                Return CBool(Me.myEnableBox)

            End Get
            Set(ByVal value As Boolean)

                Me.myEnableBox = CStr(value)

            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableOther() As Boolean
            Get

                Return CBool(Me.myEnableOther)

            End Get
            Set(ByVal value As Boolean)

                Me.myEnableOther = CStr(value)

            End Set
        End Property

#Region "Later functions (bulk maintenance, 004)"
        ''' <summary>
        ''' The functions that bulk maintenance (004) edits beside the seven above: text values as the
        ''' device gives them (empty, not written, until set). The *2 flags hold the colour
        ''' choice of a function (e.g. All, BlackOnly, Off); the others "True"/"False" like the seven.
        ''' </summary>
        Public Property EnableScanToUsb() As String = ""
        Public Property EnableAddressManualInput() As String = ""
        Public Property EnableMobilePrint() As String = ""
        Public Property EnableWebBrowser() As String = ""
        Public Property EnableAuthDevice() As String = ""
        Public Property EnableUsbRead() As String = ""
        Public Property EnableFileUpload() As String = ""
        Public Property EnableFileDownload() As String = ""
        ''' <summary>
        ''' The *2 properties have no Boolean wrapper; their text is copied as is and not
        ''' interpreted in this class.
        ''' </summary>
        Public Property EnablePrint2() As String = ""
        Public Property EnablePrintSend2() As String = ""
        Public Property EnableScan2() As String = ""
        Public Property EnableCopy2() As String = ""
        Public Property EnableFaxSend2() As String = ""

        ''' <summary>
        ''' Reading goes through isTrue, so the empty default reads False instead of throwing.
        ''' Writing stores "True"/"False" via CStr, not the device's "On"/"Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScanToUsb() As Boolean
            Get
                ' For example, "" gives False, "TRUE" gives True, "On" gives True, and "False" or
                ' "Off" gives False.
                Return isTrue(EnableScanToUsb)
            End Get
            Set(ByVal value As Boolean)
                EnableScanToUsb = CStr(value)
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableAddressManualInput() As Boolean
            Get
                Return isTrue(EnableAddressManualInput)
            End Get
            Set(ByVal value As Boolean)
                EnableAddressManualInput = CStr(value)
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableMobilePrint() As Boolean
            Get
                Return isTrue(EnableMobilePrint)
            End Get
            Set(ByVal value As Boolean)
                EnableMobilePrint = CStr(value)
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableWebBrowser() As Boolean
            Get
                Return isTrue(EnableWebBrowser)
            End Get
            Set(ByVal value As Boolean)
                EnableWebBrowser = CStr(value)
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableAuthDevice() As Boolean
            Get
                Return isTrue(EnableAuthDevice)
            End Get
            Set(ByVal value As Boolean)
                EnableAuthDevice = CStr(value)
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableUsbRead() As Boolean
            Get
                Return isTrue(EnableUsbRead)
            End Get
            Set(ByVal value As Boolean)
                EnableUsbRead = CStr(value)
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableFileUpload() As Boolean
            Get
                Return isTrue(EnableFileUpload)
            End Get
            Set(ByVal value As Boolean)
                EnableFileUpload = CStr(value)
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableFileDownload() As Boolean
            Get
                Return isTrue(EnableFileDownload)
            End Get
            Set(ByVal value As Boolean)
                EnableFileDownload = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' "True" (any case) and the device's "On" read as allowed.
        ''' </summary>
        Private Shared Function isTrue(ByVal value As String) As Boolean
            ' The first test ignores case, so "true" and "TRUE" both count; the second is a VB
            ' string comparison with "On". Empty text or Nothing reads False without throwing.
            Return String.Equals(value, CStr(True), StringComparison.OrdinalIgnoreCase) OrElse value = "On"
        End Function

        ''' <summary>
        ''' Copies the thirteen later texts onto target, which Copy has already filled with the
        ''' seven original flags. Strings are immutable, so the two objects share no changeable
        ''' state.
        ''' </summary>
        Private Sub copyLaterFunctions(ByVal target As CFunctionLimit)
            target.EnableScanToUsb = EnableScanToUsb
            target.EnableAddressManualInput = EnableAddressManualInput
            target.EnableMobilePrint = EnableMobilePrint
            target.EnableWebBrowser = EnableWebBrowser
            target.EnableAuthDevice = EnableAuthDevice
            target.EnableUsbRead = EnableUsbRead
            target.EnableFileUpload = EnableFileUpload
            target.EnableFileDownload = EnableFileDownload
            target.EnablePrint2 = EnablePrint2
            target.EnablePrintSend2 = EnablePrintSend2
            target.EnableScan2 = EnableScan2
            target.EnableCopy2 = EnableCopy2
            target.EnableFaxSend2 = EnableFaxSend2
        End Sub
#End Region
    End Class
End Namespace
