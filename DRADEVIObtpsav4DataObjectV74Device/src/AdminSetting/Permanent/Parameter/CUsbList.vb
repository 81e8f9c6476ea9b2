Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' USB List
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUsbList

        ''' <summary>
        ''' Each flag holds "On", "Off" or empty; the Is properties below give the Boolean view.
        ''' </summary>
        Private myScanToUsb As String
        Private myUsbPrint As String
        Private myUsbToBox As String

        ''' <summary>
        ''' constant COMMON ON
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_ON As String = "On"

        ''' <summary>
        ''' constant COMMON OFF
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Scan to USB
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanToUsb() As String
            Get
                Return myScanToUsb
            End Get
            Set(ByVal value As String)
                myScanToUsb = value
            End Set
        End Property

        ''' <summary>
        ''' USB Print
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UsbPrint() As String
            Get
                Return myUsbPrint
            End Get
            Set(ByVal value As String)
                myUsbPrint = value
            End Set
        End Property

        ''' <summary>
        ''' USB to Box
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UsbToBox() As String
            Get
                Return myUsbToBox
            End Get
            Set(ByVal value As String)
                myUsbToBox = value
            End Set
        End Property

        ''' <summary>
        ''' Flags start empty, which reads as off but is not the same text as "Off".
        ''' </summary>
        Public Sub New()
            myScanToUsb = ""
            myUsbPrint = ""
            myUsbToBox = ""
        End Sub

        ''' <summary>
        ''' The copy holds the raw flag text, so an empty flag stays empty rather than becoming
        ''' "Off".
        ''' </summary>
        Public Function Copy() As CUsbList
            Dim objNewinstance As New CUsbList()
            With objNewinstance
                .ScanToUsb = Me.ScanToUsb
                .UsbPrint = Me.UsbPrint
                .UsbToBox = Me.UsbToBox
            End With
            Return objNewinstance
        End Function

        ''' <summary>
        ''' Compares raw text, so "" and "Off" are unequal although both read False. All three
        ''' fields must be non-null on both sides.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUsbList) As Boolean
            Dim objTarget As CUsbList = objInfo
            If Not Me.ScanToUsb.Equals(objTarget.ScanToUsb) Then
                Return False
            End If
            If Not Me.UsbPrint.Equals(objTarget.UsbPrint) Then
                Return False
            End If
            If Not Me.UsbToBox.Equals(objTarget.UsbToBox) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Scan to USB is True/False        
        ''' </summary>
        ''' <value>
        ''' True or False</value>
        ''' <returns>
        ''' True: Scan to USB is On<BR></BR>
        ''' False: Scan to USB is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsScanToUsb() As Boolean
            Get
                ' True only for the exact text "On"; "on", "True" and Nothing all read False.
                Return (Not String.IsNullOrEmpty(myScanToUsb) AndAlso (myScanToUsb.Equals(COMMON_ON)))
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", never empty. XmlIgnore keeps the Boolean out of the XML;
                ' the string property is what gets stored.
                If value Then
                    myScanToUsb = COMMON_ON
                Else
                    myScanToUsb = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' USB Print is True/False        
        ''' </summary>
        ''' <value>
        ''' True or False</value>
        ''' <returns>
        ''' True: USB Print is On<BR></BR>
        ''' False: USB Print is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsUsbPrint() As Boolean
            Get
                ' Same rule as IsScanToUsb: only the exact text "On" reads True.
                Return (Not String.IsNullOrEmpty(myUsbPrint) AndAlso (myUsbPrint.Equals(COMMON_ON)))
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myUsbPrint = COMMON_ON
                Else
                    myUsbPrint = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' USB to Box is True/False        
        ''' </summary>
        ''' <value>
        ''' True or False</value>
        ''' <returns>
        ''' True: USB toBox is On<BR></BR>
        ''' False: USB toBox is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsUsbToBox() As Boolean
            Get
                ' Same rule as IsScanToUsb, applied to UsbToBox.
                Return (Not String.IsNullOrEmpty(myUsbToBox) AndAlso (myUsbToBox.Equals(COMMON_ON)))
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myUsbToBox = COMMON_ON
                Else
                    myUsbToBox = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
