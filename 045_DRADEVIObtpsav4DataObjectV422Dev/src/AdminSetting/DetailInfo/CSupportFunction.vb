' Holds thirteen flags as text in the DataObjectV422.Device.AdminSetting.DetailInfo XML namespace,
' with an XmlIgnore Boolean view of each. The views use three encodings. CopyInfo, Print, Scan,
' Fax, Fax2, SipAdapter and Ifax hold Boolean text parsed with CBool and written with CStr.
' IpAddressFax and UsbHostBoard read any text but "Off" as True. Dsc, Bluetooth, Dsc2 and DualScan
' read only "On" as True. Copy and Equals work on the raw text, so objects that read alike through
' the views can still compare unequal.
Namespace AdminSetting.DetailInfo


    <Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminSetting.DetailInfo")> _
    Public Class CSupportFunction


#Region "const"
        ''' <summary>
        ''' Used only by the IpAddressFax, UsbHostBoard, Dsc, Bluetooth, Dsc2 and DualScan fields
        ''' and views. The CBool-based views never write these strings.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"
#End Region

#Region "private members"

        ''' <summary>
        ''' Field initialisers run before the empty constructor, so every field starts non-null and
        ''' Equals can call String.Equals on any of them. These first fields start as empty text,
        ''' which their CBool views read as False.
        ''' </summary>
        Private myCopy As String = ""
		Private myPrint As String = ""
        Private myScan As String = ""

        Private myFax As String = ""
        Private myFax2 As String = ""
        ''' <summary>
        ''' Initialising a String from the Boolean False stores the text "False", which CBool in
        ''' IsSupportSipAdapter reads back as False.
        ''' </summary>
        Private mySipAdapter As String = False
        Private myIfax As String = False
        ''' <summary>
        ''' Starts as "Off" so IsSupportIpAddressFax reads False on a fresh object. Empty text here
        ''' would read True, because that view tests only for "Off".
        ''' </summary>
        Private myIpAddressFax As String = FUNC_STAUS_OFF
        Private myUsbHostBoard As String = FUNC_STAUS_OFF

        ''' <summary>
        ''' These four start empty, which their views read as False. Writing False through a view
        ''' stores "Off" instead of empty text.
        ''' </summary>
        Private myDsc As String = ""
        Private myBluetooth As String = ""
        Private myDsc2 As String = ""
        Private myDualScan As String = ""


#End Region

#Region "property"

		''' <summary>
		''' XmlSerializer writes this under the element name CopyInfo, taken from the property name.
		''' </summary>
		Public Property CopyInfo() As String
			Get
				Return myCopy
			End Get
			Set(ByVal value As String)
				myCopy = value
			End Set
		End Property

		Public Property Print() As String
			Get
				Return myPrint
			End Get
			Set(ByVal value As String)
				myPrint = value
			End Set
		End Property

		Public Property Scan() As String
			Get
				Return myScan
			End Get
			Set(ByVal value As String)
				myScan = value
			End Set
		End Property

		Public Property Fax() As String
			Get
				Return myFax
			End Get
			Set(ByVal value As String)
				myFax = value
			End Set
		End Property
        Public Property Fax2() As String
            Get
                Return myFax2
            End Get
            Set(ByVal value As String)
                myFax2 = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the stored text, which starts as "False" from the Boolean initialiser. A value
        ''' loaded from XML replaces it unchanged.
        ''' </summary>
        Public Property SipAdapter() As String
            Get
                Return mySipAdapter
            End Get
            Set(ByVal value As String)
                mySipAdapter = value
            End Set
        End Property

        Public Property Ifax() As String
            Get
                Return myIfax
            End Get
            Set(ByVal value As String)
                myIfax = value
            End Set
        End Property


        ''' <summary>
        ''' Holds "On" or "Off" when written through IsSupportIpAddressFax. Text from XML is stored
        ''' as given and interpreted only by that view.
        ''' </summary>
        Public Property IpAddressFax() As String
            Get
                Return myIpAddressFax
            End Get
            Set(ByVal value As String)
                myIpAddressFax = value
            End Set
        End Property

        Public Property UsbHostBoard() As String
            Get
                Return myUsbHostBoard
            End Get
            Set(ByVal value As String)
                myUsbHostBoard = value
            End Set
        End Property

        ''' <summary>
        ''' Dsc and Bluetooth hold text matched case-sensitively by their views, while Dsc2 and
        ''' DualScan are matched case-insensitively.
        ''' </summary>
        Public Property Dsc() As String
            Get
                Return myDsc
            End Get
            Set(ByVal value As String)
                myDsc = value
            End Set
        End Property

        Public Property Bluetooth() As String
            Get
                Return myBluetooth
            End Get
            Set(ByVal value As String)
                myBluetooth = value
            End Set
        End Property

        Public Property Dsc2() As String
            Get
                Return myDsc2
            End Get
            Set(ByVal value As String)
                myDsc2 = value
            End Set
        End Property

        Public Property DualScan() As String
            Get
                Return myDualScan
            End Get
            Set(ByVal value As String)
                myDualScan = value
            End Set
        End Property

#End Region

#Region "constructor"

        ''' <summary>
        ''' Does nothing. All defaults come from the field initialisers above.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "method"

        ''' <summary>
        ''' Every member is a string, so assigning each property gives a clone that shares nothing
        ''' mutable. All thirteen fields are carried over.
        ''' </summary>
        Public Function Copy() As CSupportFunction
			Dim objState As New CSupportFunction
			With objState
				.CopyInfo = Me.CopyInfo
				.Print = Me.Print
				.Scan = Me.Scan
                .Fax = Me.Fax
                .Fax2 = Me.Fax2
                .SipAdapter = Me.SipAdapter
                .Ifax = Me.Ifax
                .IpAddressFax = Me.IpAddressFax
                .UsbHostBoard = Me.UsbHostBoard
                .Dsc = Me.Dsc
                .Bluetooth = Me.Bluetooth
                .Dsc2 = Me.Dsc2
                .DualScan = Me.DualScan

			End With
			Return objState
		End Function

        ''' <summary>
        ''' Compares all thirteen raw strings in declaration order with ordinal, case-sensitive
        ''' String.Equals, returning at the first difference. The raw text is compared, not the
        ''' Boolean views. A fresh object holds "" for Dsc, while one set through IsSupportDsc =
        ''' False holds "Off", so the two compare unequal although both read False. objInfo must be
        ''' non-null.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean
            With objInfo
                If Not Me.CopyInfo.Equals(.CopyInfo) Then
                    Return False
                End If
                If Not Me.Print.Equals(.Print) Then
                    Return False
                End If
                If Not Me.Scan.Equals(.Scan) Then
                    Return False
                End If
                If Not Me.Fax.Equals(.Fax) Then
                    Return False
                End If
                If Not Me.Fax2.Equals(.Fax2) Then
                    Return False
                End If
                ' The CBool-encoded fields are compared as text, so "1" and "True" differ here
                ' even though CBool reads both as True.
                If Not Me.SipAdapter.Equals(.SipAdapter) Then
                    Return False
                End If
                If Not Me.Ifax.Equals(.Ifax) Then
                    Return False
                End If
                If Not Me.IpAddressFax.Equals(.IpAddressFax) Then
                    Return False
                End If
                If Not Me.UsbHostBoard.Equals(.UsbHostBoard) Then
                    Return False
                End If
                If Not Me.Dsc.Equals(.Dsc) Then
                    Return False
                End If
                If Not Me.Bluetooth.Equals(.Bluetooth) Then
                    Return False
                End If

                If Not Me.Dsc2.Equals(.Dsc2) Then
                    Return False
                End If

                If Not Me.DualScan.Equals(.DualScan) Then
                    Return False
                End If

            End With
            Return True
        End Function
#Region " Is機能 "


        ''' <summary>
        ''' ｺﾋﾟｰ機能サポート状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportCopy() As Boolean
            Get
                ' CBool accepts only Boolean or numeric text such as "True", "False" or "1". An
                ' empty string reads as False; "On" or "Off" raises InvalidCastException.
                Return myCopy <> "" AndAlso CBool(myCopy)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr on a Boolean yields "True" or "False", which CBool in the getter reads back
                ' unchanged, so a set followed by a get round-trips.
                myCopy = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' ﾌﾟﾘﾝﾄ機能サポート状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportPrint() As Boolean
            Get
                ' In VB, Nothing compares equal to "", so a Nothing field also reads False.
                ' AndAlso skips CBool whenever the text is empty.
                Return myPrint <> "" AndAlso CBool(myPrint)
            End Get
            Set(ByVal Value As Boolean)
                myPrint = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' ｽｷｬﾝ機能サポート状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportScan() As Boolean
            Get
                Return myScan <> "" AndAlso CBool(myScan)
            End Get
            Set(ByVal Value As Boolean)
                myScan = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Fax機能サポート状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportFax() As Boolean
            Get
                Return myFax <> "" AndAlso CBool(myFax)
            End Get
            Set(ByVal Value As Boolean)
                myFax = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Fax2機能サポート状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportFax2nd() As Boolean
            Get
                Return myFax2 <> "" AndAlso CBool(myFax2)
            End Get
            Set(ByVal Value As Boolean)
                myFax2 = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Sip Adapter機能サポート状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportSipAdapter() As Boolean
            Get
                ' The text goes straight to CBool with no empty check before it. The initial
                ' "False" reads False, and any value written by the setter parses.
                Return CBool(mySipAdapter)
            End Get
            Set(ByVal Value As Boolean)
                mySipAdapter = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' Ifax機能サポート状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportIfax() As Boolean
            Get
                Return CBool(myIfax)
            End Get
            Set(ByVal Value As Boolean)
                myIfax = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Ifax over IP Address
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportIpAddressFax() As Boolean
            Get
                ' Only the exact, case-sensitive text "Off" reads False. "On", "", "off" or any
                ' other text reads True, the reverse default of the Dsc and Bluetooth views.
                If myIpAddressFax = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myIpAddressFax = FUNC_STAUS_ON
                Else
                    myIpAddressFax = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' USB HostBoard 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUsbHostBoard() As Boolean
            Get
                ' Same test as IsSupportIpAddressFax: anything other than exactly "Off" reads
                ' True, and the field starts as "Off".
                If myUsbHostBoard = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If

            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myUsbHostBoard = FUNC_STAUS_ON
                Else
                    myUsbHostBoard = FUNC_STAUS_OFF
                End If

            End Set
        End Property

        ''' <summary>
        ''' ＤSC機能 (DSC Function)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportDsc() As Boolean
            Get
                ' Only the exact, case-sensitive text "On" reads True. Empty text, Nothing, "on"
                ' and "Off" all read False.
                If myDsc Is Nothing OrElse myDsc.Length = 0 Then
                    Return False
                ElseIf myDsc.Equals(FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myDsc = FUNC_STAUS_ON
                Else
                    myDsc = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Bluetooth
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportBluetooth() As Boolean
            Get
                If myBluetooth Is Nothing OrElse myBluetooth.Length = 0 Then
                    Return False
                ElseIf myBluetooth.Equals(FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal Value As Boolean)
                If Value = True Then
                    myBluetooth = FUNC_STAUS_ON
                Else
                    myBluetooth = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' ＤSC機能 (DSC Function)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportDsc2() As Boolean
            Get
                ' Unlike IsSupportDsc, both sides are upper-cased here, so "on" or "ON" also read
                ' True.
                If myDsc2 Is Nothing OrElse myDsc2.Length = 0 Then
                    Return False
                ElseIf myDsc2.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the canonical "On". If XML loaded "ON", the view already read True, but
                ' setting True replaces it with "On", and Equals against an unmodified copy then
                ' returns False.
                If Value = True Then
                    myDsc2 = FUNC_STAUS_ON
                Else
                    myDsc2 = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' (DualScan機能サポート状態)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportDualScan() As Boolean
            Get
                If myDualScan Is Nothing OrElse myDualScan.Length = 0 Then
                    Return False
                ElseIf myDualScan.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myDualScan = FUNC_STAUS_ON
                Else
                    myDualScan = FUNC_STAUS_OFF
                End If
            End Set
        End Property

#End Region


#End Region

    End Class
End Namespace
