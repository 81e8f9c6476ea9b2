' Holds the IPP print-service settings as one XML-serializable object named Ipp. On/off flags and
' choices are kept as strings, the printer name, location and contact text as plain strings, and
' authentication, printer URI and operation lists as nested objects. Copy builds a new instance by
' reassigning every scalar and taking each nested object's own Copy. Equals walks the same ten
' members in the same order and stops at the first mismatch. The Boolean IsEnable and
' IsAcceptingJob views share the string fields behind Enable and AcceptingJob and are excluded
' from XML, so only the string forms are written.
Namespace AdminSetting.Network

    ''' <summary>
    ''' CIpp
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Ipp")> _
    Public Class CIpp
        ''' <summary>Enable IPP</summary>
        ''' <remarks>利用可否<para> True(ON):On,False(OFF):Off</para></remarks>
        Private myEnable As String = "False"
        ''' <summary>PrinterName</summary>
        ''' <remarks>プリンタ名(0-63)</remarks>
        Private myPrinterName As String = ""
        ''' <summary>Location</summary>
        ''' <remarks>場所(0-63)</remarks>
        Private myLocation As String = ""
        ''' <summary>Info</summary>
        ''' <remarks>連絡先(0-63)</remarks>
        Private myInfo As String = ""
        ''' <summary>AcceptingJob</summary>
        ''' <remarks>True(AcceptingJobs),False(RejectingJobs)</remarks>
        Private myAcceptingJob As String = "False"
        ''' <summary>IppAuthentication</summary>
        ''' <remarks>CIppAuthentication</remarks>
        Private myIppAuthentication As New Parameter.CIppAuthentication()

        ''' <summary>PrinterUriList</summary>
        ''' <remarks>CPrinterUriList</remarks>
        Private myPrinterUriList As New Parameter.CPrinterUriList

        ''' <summary>Maximum of printer uri</summary>
        Public Const PrinterUriList_MAX As Integer = 6

        ''' <summary>OperationList</summary>
        ''' <remarks>COperationList</remarks>
        Private myOperationList As New Parameter.COperationList

        ''' <summary>
        ''' Maximum of Operation List
        ''' </summary>
        Public Const OperationList_MAX As Integer = 6

        ''' <summary>IppSslSetting</summary>
        ''' <remarks>SslSetting<para> Off(Off),SslOnly(On(SSL only)),SslBoth(On(SSL both))</para></remarks>
        Private myIppSslSetting As String = SSL_ONLY
        ''' <summary>Off</summary>
        ''' <remarks></remarks>
        Public Const SSL_OFF As String = "Off"
        ''' <summary>On(Only HPPS Address)</summary>
        ''' <remarks></remarks>
        Public Const SSL_ONLY As String = "SslOnly"
        ''' <summary>On(HPPS Color address and Mono address)</summary>
        ''' <remarks></remarks>
        Public Const SSL_BOTH As String = "SslBoth"

        ''' <summary>HTTPVersionSetting</summary>
        ''' <remarks>HTTPVersionSetting<para> HttpV1(V1),HttpV2n1(V2 and V1(v1.1))</para></remarks>
        Private myHTTPVersionSetting As String = HTTP_VERSION_SETTING_V1
        ''' <summary>HTTPVersion V1</summary>
        ''' <remarks></remarks>
        Public Const HTTP_VERSION_SETTING_V1 As String = "HttpV1"
        ''' <summary>HTTPVersion V2_V1</summary>
        ''' <remarks></remarks>
        Public Const HTTP_VERSION_SETTING_V2N1 As String = "HttpV2n1"

        ''' <summary>Enable</summary>
        ''' <value>True(ON):On,False(OFF):Off</value>
        ''' <returns>True(ON):On,False(OFF):Off</returns>
        Public Property Enable() As String
            Get
                ' The field starts as "False" and stores the flag as text. IsEnable reads and
                ' writes this same field as a Boolean, so a change made through either property
                ' shows in the other.
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                ' No check is made, so any string is kept as given; IsEnable can only read it back
                ' if the text converts to Boolean.
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>PrinterName</summary>
        ''' <value>プリンタ名(0-63)</value>
        ''' <returns>プリンタ名(0-63)</returns>
        Public Property PrinterName() As String
            Get
                ' Starts empty. The remark gives 0 to 63 characters, but neither this setter nor
                ' Copy or Equals applies that length.
                Return Me.myPrinterName
            End Get
            Set(ByVal value As String)
                Me.myPrinterName = value
            End Set
        End Property

        ''' <summary>Location</summary>
        ''' <value>場所(0-63)</value>
        ''' <returns>場所(0-63)</returns>
        Public Property Location() As String
            Get
                Return Me.myLocation
            End Get
            Set(ByVal value As String)
                Me.myLocation = value
            End Set
        End Property

        ''' <summary>Info</summary>
        ''' <value>連絡先(0-63)</value>
        ''' <returns>連絡先(0-63)</returns>
        Public Property Info() As String
            Get
                ' Location and Info follow the same pattern as PrinterName: both are empty by
                ' default and are compared as exact text in Equals.
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property

        ''' <summary>AcceptingJob</summary>
        ''' <value>"True" / "False"</value>
        ''' <returns>"True" / "False"</returns>
        Public Property AcceptingJob() As String
            Get
                ' Starts as "False", which the remark maps to rejecting jobs. IsAcceptingJob is
                ' the Boolean view of this same field.
                Return Me.myAcceptingJob
            End Get
            Set(ByVal value As String)
                Me.myAcceptingJob = value
            End Set
        End Property

        ''' <summary>IppAuthentication</summary>
        ''' <value>CIppAuthentication</value>
        ''' <returns>CIppAuthentication</returns>
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Get
                ' Returns the live nested object, not a copy, so a caller that edits it changes
                ' this instance. Use Copy for a detached snapshot.
                Return Me.myIppAuthentication
            End Get
            Set(ByVal value As Parameter.CIppAuthentication)
                ' Nothing is accepted here, but Copy and Equals then raise NullReferenceException
                ' because they call members on this object.
                Me.myIppAuthentication = value
            End Set
        End Property

        ''' <summary>PrinterUriList</summary>
        ''' <value>CPrinterUriList</value>
        ''' <returns>CPrinterUriList</returns>
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Get
                ' The list object is created empty along with the instance. PrinterUriList_MAX
                ' holds 6 for this list, and this property does not check it.
                Return Me.myPrinterUriList
            End Get
            Set(ByVal value As Parameter.CPrinterUriList)
                Me.myPrinterUriList = value
            End Set
        End Property

        ''' <summary>OperationList</summary>
        ''' <value>COperationList</value>
        ''' <returns>COperationList</returns>
        Public Property OperationList() As Parameter.COperationList
            Get
                ' Created empty like PrinterUriList. OperationList_MAX holds 6, and the setter
                ' does not enforce it.
                Return Me.myOperationList
            End Get
            Set(ByVal value As Parameter.COperationList)
                Me.myOperationList = value
            End Set
        End Property

        ''' <summary>IppSslSetting</summary>
        ''' <value>
        '''	Off(Off),SslOnly(On(SSL only)),SslBoth(On(SSL both))
        ''' </value>
        ''' <returns>
        '''	Off(Off),SslOnly(On(SSL only)),SslBoth(On(SSL both))
        ''' </returns>
        Public Property IppSslSetting() As String
            Get
                ' Defaults to SSL_ONLY ("SslOnly"). The other defined values are SSL_OFF ("Off")
                ' and SSL_BOTH ("SslBoth"), and the setter stores any text unchecked.
                Return Me.myIppSslSetting
            End Get
            Set(ByVal value As String)
                Me.myIppSslSetting = value
            End Set
        End Property

        ''' <summary>HTTPVersionSetting</summary>
        ''' <value>HttpV1(V1),HttpV2n1(V2 and V1(v1.1))</value>
        ''' <returns>HttpV1(V1),HttpV2n1(V2 and V1(v1.1))</returns>
        Public Property HTTPVersionSetting() As String
            Get
                ' Defaults to HTTP_VERSION_SETTING_V1 ("HttpV1"); HTTP_VERSION_SETTING_V2N1
                ' ("HttpV2n1") is the only other defined value.
                Return Me.myHTTPVersionSetting
            End Get
            Set(ByVal value As String)
                Me.myHTTPVersionSetting = value
            End Set
        End Property
        ''' <summary>
        ''' CIpp
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>コピーされた自身</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpp
            ' Every stored member is reassigned through the public setters of a fresh instance, so
            ' none of the new instance's initializer defaults survive.
            Dim objNew As New CIpp

            ' Strings are immutable, so the copy can hold the same string references. A later
            ' assignment on either side replaces the reference rather than altering shared text.
            objNew.Enable = Me.Enable
            objNew.PrinterName = Me.PrinterName
            objNew.Location = Me.Location
            objNew.Info = Me.Info
            objNew.AcceptingJob = Me.AcceptingJob
            ' Nested objects are given the result of their own Copy instead of the original
            ' reference. A member that is Nothing raises NullReferenceException here.
            objNew.IppAuthentication = Me.IppAuthentication.Copy()
            objNew.PrinterUriList = Me.PrinterUriList.Copy
            objNew.OperationList = Me.OperationList.Copy()
            objNew.IppSslSetting = Me.IppSslSetting
            objNew.HTTPVersionSetting = Me.HTTPVersionSetting

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>True:等しい False:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean

            ' objInfo must not be Nothing, or the first .Enable read throws. String.Equals is
            ' ordinal and case-sensitive, so "True" and "true" count as different. This overloads
            ' rather than overrides Object.Equals, so a call through an Object reference uses
            ' reference equality instead.
            With objInfo
                ' メンバ変数ごとに比較する
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PrinterName.Equals(.PrinterName) Then Return False
                If Not Me.Location.Equals(.Location) Then Return False
                If Not Me.Info.Equals(.Info) Then Return False
                If Not Me.AcceptingJob.Equals(.AcceptingJob) Then Return False
                ' Nested settings are compared through their own Equals, so how deep the
                ' comparison goes is decided by those types.
                If Not Me.IppAuthentication.Equals(.IppAuthentication) Then Return False
                If Not Me.PrinterUriList.Equals(.PrinterUriList) Then Return False
                If Not Me.OperationList.Equals(.OperationList) Then Return False
                If Not Me.IppSslSetting.Equals(.IppSslSetting) Then Return False
                If Not Me.HTTPVersionSetting.Equals(.HTTPVersionSetting) Then Return False
            End With

            'すべての判定をパスした場合、等しいと判定する
            Return True

        End Function

        ''' <summary>Is Enable?</summary>
        ''' <value>利用可否 ON/OFF</value>
        ''' <returns>利用可否 ON/OFF</returns>
        ''' <remarks>bit</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Implicit String-to-Boolean conversion: "True" and "False" convert directly,
                ' numeric text converts by zero or nonzero, and other text such as "On" makes this
                ' getter throw InvalidCastException.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False", the same text
                ' Enable uses, so Equals sees no difference between setting the flag either way.
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Is AcceptingJob?</summary>
        ''' <value>"True" / "False"</value>
        ''' <returns>"True" / "False"</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                ' Uses the same conversion as IsEnable on the AcceptingJob field. Because it is
                ' excluded from XML, the flag is written only once, as AcceptingJob.
                Return Me.myAcceptingJob
            End Get
            Set(ByVal value As Boolean)
                Me.myAcceptingJob = value
            End Set
        End Property

    End Class

End Namespace
