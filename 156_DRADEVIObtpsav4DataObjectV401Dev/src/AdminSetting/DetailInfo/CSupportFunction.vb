Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' Class SupportFunction
    ''' </summary>
    ''' <remarks>Treated as data class</remarks>
    <XmlType(Namespace:="DataObjectV401.Device.AdminSetting.DetailInfo")> _
    Public Class CSupportFunction
#Region "Constant Value"
        ''' <summary>string constant:On</summary>
        Private Const FUNC_STAUS_ON As String = "On"
        ''' <summary>string constant:Off</summary>
        Private Const FUNC_STAUS_OFF As String = "Off"
#End Region

#Region "Member variable"
        ''' <summary>D Copy</summary>
        Private myCopy As String = ""
        ''' <summary>D Print</summary>
        Private myPrint As String = ""
        ''' <summary>D Scan</summary>
        Private myScan As String = ""
        ''' <summary>D Fax</summary>
        Private myFax As String = ""
        ''' <summary>D Fax2nd</summary>
        Private myFax2 As String = ""
        ''' <summary>D SipAdapter</summary>
        Private mySipAdapter As String = CStr(False)
        ''' <summary>D Ifax</summary>
        Private myIfax As String = CStr(False)
        ''' <summary>D IpAddressFax</summary>
        Private myIpAddressFax As String = FUNC_STAUS_OFF
        ''SA@000022 add start
        ''' <summary>D UsbHostBoard</summary>
        Private myUsbHostBoard As String = FUNC_STAUS_OFF
        ''SA@000022 add end
#End Region

#Region "Property"
        ''' <summary>
        ''' R Copy
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property CopyInfo() As String
            Get
                ' This class holds two encodings. CopyInfo through Ifax store Boolean text as
                ' produced by CStr ("True"/"False"), while IpAddressFax and UsbHostBoard store
                ' "On"/"Off". Only the string properties are serialized, because the IsSupport
                ' views are XmlIgnore. This property cannot be named Copy, which the method below
                ' uses, so its XML element is CopyInfo.
                Return myCopy
            End Get
            Set(ByVal Value As String)
                myCopy = Value
            End Set
        End Property

        ''' <summary>
        ''' R Print
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal Value As String)
                myPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' R Scan
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Scan() As String
            Get
                Return myScan
            End Get
            Set(ByVal Value As String)
                myScan = Value
            End Set
        End Property

        ''' <summary>
        ''' R Fax
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal Value As String)
                myFax = Value
            End Set
        End Property
        ''' <summary>
        ''' R Fax2nd
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Fax2() As String
            Get
                Return myFax2
            End Get
            Set(ByVal Value As String)
                myFax2 = Value
            End Set
        End Property
        ''' <summary>
        ''' R SipAdapter
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property SipAdapter() As String
            Get
                ' SipAdapter and Ifax start as CStr(False), that is "False", while Copy, Print,
                ' Scan, Fax and Fax2 start as "", which their IsSupport readers treat as False.
                Return mySipAdapter
            End Get
            Set(ByVal Value As String)
                mySipAdapter = Value
            End Set
        End Property
        ''' <summary>
        ''' R Ifax
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Ifax() As String
            Get
                Return myIfax
            End Get
            Set(ByVal Value As String)
                myIfax = Value
            End Set
        End Property

        ''' <summary>
        ''' R IpAddressFax
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property IpAddressFax() As String
            Get
                Return myIpAddressFax
            End Get
            Set(ByVal Value As String)
                myIpAddressFax = Value
            End Set
        End Property
        ''SA@000022 add start
        ''' <summary>
        ''' R UsbHostBoard
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property UsbHostBoard() As String
            Get
                Return myUsbHostBoard
            End Get
            Set(ByVal Value As String)
                myUsbHostBoard = Value
            End Set
        End Property
        ''SA@000022 add end


#End Region

#Region "Method"
        ''' <summary>
        ''' Copy Method (deep copy)
        ''' </summary>
        ''' <returns>Copy object</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSupportFunction
            ' Every member is a string, so direct assignment gives a full copy. Keep this list in
            ' step with the fields and with Equals.
            Dim objWork As New CSupportFunction
            With objWork
                .CopyInfo = CopyInfo
                .Print = Print
                .Scan = Scan
                .Fax = Fax
                .Fax2 = Fax2
                .SipAdapter = SipAdapter
                .Ifax = Ifax
                .IpAddressFax = IpAddressFax
                ''SA@000022 add start
                .UsbHostBoard = UsbHostBoard
                ''SA@000022 add end
            End With
            Copy = objWork
        End Function

        ''' <summary>
        ''' Determine whether this object and the specified object are equivalent.
        ''' </summary>
        ''' <param name="objInfo">Target object to compare against.</param>
        ''' <returns>True is returned if values of the properties are equal. overwise False is returned.</returns>
        ''' <remarks>If object itself are equivalent, use ReferenceEquals method.</remarks>
        Public Overloads Function Equals(ByVal objInfo As CSupportFunction) As Boolean
            ' objInfo and every string here must not be Nothing. The comparison is ordinal, so
            ' "True" and "true" differ even though CBool reads both as True.
            With objInfo
                If (Not CopyInfo.Equals(.CopyInfo)) Then
                    Return False
                ElseIf (Not Print.Equals(.Print)) Then
                    Return False
                ElseIf (Not Scan.Equals(.Scan)) Then
                    Return False
                ElseIf (Not Fax.Equals(.Fax)) Then
                    Return False
                ElseIf (Not Fax2.Equals(.Fax2)) Then
                    Return False
                ElseIf (Not SipAdapter.Equals(.SipAdapter)) Then
                    Return False
                ElseIf (Not Ifax.Equals(.Ifax)) Then
                    Return False
                ElseIf (Not IpAddressFax.Equals(.IpAddressFax)) Then
                    Return False
                ElseIf (Not UsbHostBoard.Equals(.UsbHostBoard)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' R IsSupportCopy
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlIgnore()> _
        Public Property IsSupportCopy() As Boolean
            Get
                ' An empty value reads as False, here and in the readers for Print, Scan, Fax and
                ' Fax2. CBool accepts "True"/"False" in any case and numeric text: "0" gives False
                ' and "1" gives True. "On" throws.
                Return myCopy <> "" AndAlso CBool(myCopy)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) stores "True", which CBool reads back unchanged.
                myCopy = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' R IsSupportPrint
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlIgnore()> _
        Public Property IsSupportPrint() As Boolean
            Get
                Return myPrint <> "" AndAlso CBool(myPrint)
            End Get
            Set(ByVal Value As Boolean)
                myPrint = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' R IsSupportScan
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlIgnore()> _
        Public Property IsSupportScan() As Boolean
            Get
                Return myScan <> "" AndAlso CBool(myScan)
            End Get
            Set(ByVal Value As Boolean)
                myScan = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' R IsSupportFax
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlIgnore()> _
        Public Property IsSupportFax() As Boolean
            Get
                Return myFax <> "" AndAlso CBool(myFax)
            End Get
            Set(ByVal Value As Boolean)
                myFax = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' R IsSupportFax2nd
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlIgnore()> _
        Public Property IsSupportFax2nd() As Boolean
            Get
                Return myFax2 <> "" AndAlso CBool(myFax2)
            End Get
            Set(ByVal Value As Boolean)
                myFax2 = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' R IsSupportSipAdapter
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlIgnore()> _
        Public Property IsSupportSipAdapter() As Boolean
            Get
                Return CBool(mySipAdapter)
            End Get
            Set(ByVal Value As Boolean)
                mySipAdapter = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' R IsSupportIfax
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlIgnore()> _
        Public Property IsSupportIfax() As Boolean
            Get
                Return CBool(myIfax)
            End Get
            Set(ByVal Value As Boolean)
                myIfax = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' R IsSupportIpAddressFax
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlIgnore()> _
        Public Property IsSupportIpAddressFax() As Boolean
            Get
                ' Any value other than exactly "Off" counts as supported, including "", "off" and
                ' "True". The setter below only ever writes "On" or "Off".
                If myIpAddressFax = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myIpAddressFax = FUNC_STAUS_ON
                Else
                    myIpAddressFax = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''SA@000022 add start
        ''' <summary>
        ''' R IsSupportUsbHostBoard
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlIgnore()> _
        Public Property IsSupportUsbHostBoard() As Boolean
            Get
                ' This follows the same rule as IsSupportIpAddressFax: only the exact,
                ' case-sensitive "Off" reads as False.
                If myUsbHostBoard = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myUsbHostBoard = FUNC_STAUS_ON
                Else
                    myUsbHostBoard = FUNC_STAUS_OFF
                End If
            End Set
        End Property
        ''SA@000022 add end

#End Region
    End Class

End Namespace
