' Holds thirteen support flags as strings that XML-serialize in the namespace
' DataObjectV42.Device.AdminSetting.DetailInfo, with an XmlIgnore'd Boolean view for each. The
' flags use three encodings. Copy, Print, Scan, Fax, Fax2, SipAdapter and Ifax hold "True"/"False"
' text parsed by CBool. IpAddressFax and UsbHostBoard hold "On"/"Off", and anything but "Off"
' counts as supported. Dsc, Bluetooth, Dsc2 and DualScan also hold "On"/"Off", but only "On"
' counts. The constructor sets per-flag defaults, Copy duplicates the raw strings, and Equals
' compares those raw strings, so two objects can read alike yet differ.
#Region " Option & Import "

Option Strict On
Option Explicit On


#End Region

Namespace AdminSetting.DetailInfo
    <Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.DetailInfo")> _
    Public Class CSupportFunction

#Region " Field "

        ''' <summary>
        ''' Each field holds the serialized text of one flag; its Is* property below decides how
        ''' that text maps to a Boolean.
        ''' </summary>
        Private myCopy As String
        Private myPrint As String
        Private myScan As String
        Private myFax As String
        Private myFax2 As String
        Private mySipAdapter As String
        Private myIfax As String
        Private myIpAddressFax As String
        Private myUsbHostBoard As String
        Private myDsc As String
        Private myBluetooth As String
        Private myDsc2 As String
        Private myDualScan As String

        ''' <summary>
        ''' These are the texts written by the On/Off setters; IsSupportDsc and IsSupportBluetooth
        ''' compare against "On" case-sensitively, while IsSupportDsc2 and IsSupportDualScan ignore
        ''' case.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

#End Region

#Region " 公開プロパティ定義 "

        ''' <summary>
        ''' Named CopyInfo; a property named Copy could not coexist with the Copy method in the same
        ''' class.
        ''' </summary>
        Public Property CopyInfo() As String
            Get
                Return myCopy
            End Get
            Set(ByVal value As String)
                ' Setters store any text unchecked. The matching Is* getter then decides how it
                ' reads, and for the CBool flags unparseable text throws on read, not here.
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
        ''' IpAddressFax and UsbHostBoard hold "On"/"Off", and their getters treat any other text as
        ''' supported.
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

        Public Property Dsc() As String
            Get
                Return myDsc
            End Get
            Set(ByVal value As String)
                myDsc = value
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

        Public Property Bluetooth() As String
            Get
                Return myBluetooth
            End Get
            Set(ByVal value As String)
                myBluetooth = value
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

#Region " コンストラクタ "

        ''' <summary>
        ''' Defaults differ by encoding. Flags whose getters guard against empty text start empty,
        ''' SipAdapter and Ifax, whose getters call CBool directly, start as "False", and the two
        ''' flags where only "Off" reads as unsupported start as "Off". Every flag therefore reads
        ''' False on a fresh object.
        ''' </summary>
        Public Sub New()
            myCopy = ""
            myPrint = ""
            myScan = ""
            myFax = ""
            myFax2 = ""
            ' CStr(False) yields the text "False", which CBool parses back to False.
            mySipAdapter = CStr(False)
            myIfax = CStr(False)
            myIpAddressFax = FUNC_STAUS_OFF
            myUsbHostBoard = FUNC_STAUS_OFF
            myDsc = ""
            myBluetooth = ""
            myDsc2 = ""
            myDualScan = ""
        End Sub

#End Region

#Region " Public Method "

        Public Function Copy() As CSupportFunction

            ' The new instance's defaults are all overwritten below, so the copy carries this
            ' object's raw strings, including any Nothing values.
            Dim _copy As New CSupportFunction
            With _copy
                .CopyInfo = CopyInfo
                .Print = Print
                .Scan = Scan
                .Fax = Fax
                .Fax2 = Fax2
                .SipAdapter = SipAdapter
                .Ifax = Ifax
                .IpAddressFax = IpAddressFax
                .UsbHostBoard = UsbHostBoard
                .Dsc = Dsc
                .Bluetooth = Bluetooth
                .Dsc2 = Dsc2
                .DualScan = DualScan
            End With
            Return _copy
        End Function

        ''' <summary>
        ''' Compares raw strings with case-sensitive String.Equals, in property order, returning at
        ''' the first mismatch. A fresh object ("" for Copy) and one after IsSupportCopy = False
        ''' ("False") are therefore unequal, though both read False. objInfo and every string
        ''' property of this object must be non-Nothing, or the call throws NullReferenceException;
        ''' a Nothing property on objInfo just yields False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean
            Dim _info As CSupportFunction = objInfo
            If Not CopyInfo.Equals(_info.CopyInfo) Then
                Return False
            End If

            If Not Print.Equals(_info.Print) Then
                Return False
            End If

            If Not Scan.Equals(_info.Scan) Then
                Return False
            End If

            If Not Fax.Equals(_info.Fax) Then
                Return False
            End If

            If Not Fax2.Equals(_info.Fax2) Then
                Return False
            End If

            If Not SipAdapter.Equals(_info.SipAdapter) Then
                Return False
            End If

            If Not Ifax.Equals(_info.Ifax) Then
                Return False
            End If

            If Not IpAddressFax.Equals(_info.IpAddressFax) Then
                Return False
            End If

            If Not UsbHostBoard.Equals(_info.UsbHostBoard) Then
                Return False
            End If

            If Not Dsc.Equals(_info.Dsc) Then
                Return False
            End If

            If Not Bluetooth.Equals(_info.Bluetooth) Then
                Return False
            End If

            If Not Dsc2.Equals(_info.Dsc2) Then
                Return False
            End If

            If Not DualScan.Equals(_info.DualScan) Then
                Return False
            End If

            ' Clears only the local reference; the caller's object is unaffected.
            _info = Nothing
            Return True

        End Function

#End Region

#Region " 公開プロパティ定義 "

        ''' <summary>
        ''' CBool parses only "True"/"False" in any case, or numeric text such as "0" or "1". An
        ''' empty string reads as False; other text, including "On", throws InvalidCastException.
        ''' The setter writes CStr, so True is stored as "True".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportCopy() As Boolean
            Get
                ' AndAlso skips CBool when the field is empty; VB's <> treats Nothing as "", so a
                ' Nothing field also reads False without reaching CBool.
                Return myCopy <> "" AndAlso CBool(myCopy)
            End Get
            Set(ByVal value As Boolean)
                myCopy = CStr(value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportPrint() As Boolean
            Get
                Return myPrint <> "" AndAlso CBool(myPrint)
            End Get
            Set(ByVal value As Boolean)
                myPrint = CStr(value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportScan() As Boolean
            Get
                Return myScan <> "" AndAlso CBool(myScan)
            End Get
            Set(ByVal value As Boolean)
                myScan = CStr(value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportFax() As Boolean
            Get
                Return myFax <> "" AndAlso CBool(myFax)
            End Get
            Set(ByVal value As Boolean)
                myFax = CStr(value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportFax2nd() As Boolean
            Get
                ' Reads and writes the Fax2 field under the same guarded CBool rule as
                ' IsSupportCopy.
                Return myFax2 <> "" AndAlso CBool(myFax2)
            End Get
            Set(ByVal value As Boolean)
                myFax2 = CStr(value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportSipAdapter() As Boolean
            Get
                ' No empty check here: the "False" default keeps CBool parseable, but text such as
                ' "On" set through SipAdapter throws InvalidCastException on read.
                Return CBool(mySipAdapter)
            End Get
            Set(ByVal value As Boolean)
                mySipAdapter = CStr(value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportIfax() As Boolean
            Get
                ' Same as IsSupportSipAdapter: it relies on the "False" default, with no empty
                ' check before CBool.
                Return CBool(myIfax)
            End Get
            Set(ByVal value As Boolean)
                myIfax = CStr(value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportIpAddressFax() As Boolean
            Get
                ' Any text other than "Off", including "" or "True", reads as supported.
                If myIpAddressFax = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Normalizes to "On"/"Off", discarding any other stored text.
                If value Then
                    myIpAddressFax = FUNC_STAUS_ON
                Else
                    myIpAddressFax = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUsbHostBoard() As Boolean
            Get
                If myUsbHostBoard = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myUsbHostBoard = FUNC_STAUS_ON
                Else
                    myUsbHostBoard = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportDsc() As Boolean
            Get
                ' Nothing and "" read False before Equals is reached, so the instance call never
                ' runs on Nothing.
                If myDsc Is Nothing OrElse myDsc.Length = 0 Then
                    Return False
                Else
                    ' Case-sensitive: "on" or "ON" reads False here, unlike IsSupportDsc2.
                    If myDsc.Equals(FUNC_STAUS_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDsc = FUNC_STAUS_ON
                Else
                    ' False stores "Off", not the "" default; both read False, but Equals treats
                    ' them as different.
                    myDsc = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportBluetooth() As Boolean
            Get
                If myBluetooth Is Nothing OrElse myBluetooth.Length = 0 Then
                    Return False
                Else
                    ' Only the exact text "On" reads True, as in IsSupportDsc.
                    If myBluetooth.Equals(FUNC_STAUS_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myBluetooth = FUNC_STAUS_ON
                Else
                    myBluetooth = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportDsc2() As Boolean
            Get
                If myDsc2 Is Nothing OrElse myDsc2.Length = 0 Then
                    Return False
                Else
                    ' Uppercasing both sides makes "on", "On" and "ON" all read True.
                    If myDsc2.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDsc2 = FUNC_STAUS_ON
                Else
                    myDsc2 = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportDualScan() As Boolean
            Get
                If myDualScan Is Nothing OrElse myDualScan.Length = 0 Then
                    Return False
                Else
                    ' Case-insensitive like IsSupportDsc2; "Off", "True" or any other text reads
                    ' False.
                    If myDualScan.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", which the getter reads back as True or False.
                If value Then
                    myDualScan = FUNC_STAUS_ON
                Else
                    myDualScan = FUNC_STAUS_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
