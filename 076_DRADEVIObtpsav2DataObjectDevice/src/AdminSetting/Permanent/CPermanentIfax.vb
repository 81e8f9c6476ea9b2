' Holds the permanent Internet fax administration settings as one XML-serializable object: seven
' nested setting objects plus three text values for mail address, character set and file size. The
' constructor creates every nested object, and the text fields start as empty strings, so a new
' instance has no Nothing member. Copy returns a new instance whose nested members come from each
' member's own Copy, while the strings are assigned directly. Equals compares the ten values in
' declaration order and stops at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
   ''' <summary>
   ''' Object Information For Ifax Permanent(PSA V2)
   ''' <para>Name Space: bt.psa.v2.DataObject.Device.AdminSetting.Permanent</para>
   ''' <para>Class Name: CPermanentIfax</para>
   ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CPermanentIfax
        Private mySmtp As CSmtp
        Private myPop As CPop
        Private myAuthentication As CIfaxAuthentication
        Private myDateTime As CDateTime
        ''' <summary>
        ''' The text settings default to an empty string rather than Nothing, so Equals can call
        ''' String.Equals on them without throwing. FileSize is kept as text with no numeric check.
        ''' </summary>
        Private myMailAddress As String = ""
        Private myCharSet As String = ""
        Private myMdnDsn As CMdnDsn
        Private myFileSize As String = ""
        Private mySplitFile As CSplitFile

        ''' <summary>
        ''' Report uses an Internet-fax-specific report type, separate from the fax report type.
        ''' </summary>
        Private myReport As CIfaxPermanentReport

        ''' <summary>
        ''' SMTP (5.1)
        ''' </summary>
        Public Property Smtp() As CSmtp
            Get
                Return mySmtp
            End Get
            Set(ByVal Value As CSmtp)
                mySmtp = Value
            End Set
        End Property
        ''' <summary>
        ''' POP (5.2)
        ''' </summary>
        Public Property Pop() As CPop
            Get
                Return myPop
            End Get
            Set(ByVal Value As CPop)
                myPop = Value
            End Set
        End Property
        ''' <summary>
        ''' Authentication (5.3)
        ''' </summary>
        Public Property Authentication() As CIfaxAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As CIfaxAuthentication)
                myAuthentication = Value
            End Set
        End Property
        ''' <summary>
        ''' Date/Time (5.4)
        ''' </summary>
        Public Property DateTime() As CDateTime
            Get
                ' Inside this class the name DateTime refers to this property, not to the
                ' System.DateTime structure. Code added here that needs the structure must qualify
                ' its name.
                Return myDateTime
            End Get
            Set(ByVal Value As CDateTime)
                myDateTime = Value
            End Set
        End Property
        ''' <summary>
        ''' Mail Address (5.5)
        ''' </summary>
        Public Property MailAddress() As String
            Get
                Return myMailAddress
            End Get
            Set(ByVal Value As String)
                ' Nothing is accepted here, but Equals then throws NullReferenceException when it
                ' calls MailAddress.Equals on this object. The same holds for CharSet and
                ' FileSize.
                myMailAddress = Value
            End Set
        End Property
        ''' <summary>
        ''' Character Set (5.6)
        ''' </summary>
        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal Value As String)
                myCharSet = Value
            End Set
        End Property
        ''' <summary>
        ''' MDN/DSN Message (5.7)
        ''' </summary>
        Public Property MdnDsn() As CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal Value As CMdnDsn)
                myMdnDsn = Value
            End Set
        End Property
        ''' <summary>
        ''' File Size (5.8)
        ''' </summary>
        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal Value As String)
                myFileSize = Value
            End Set
        End Property
        ''' <summary>
        ''' Split File (5.9)
        ''' </summary>
        Public Property SplitFile() As CSplitFile
            Get
                Return mySplitFile
            End Get
            Set(ByVal Value As CSplitFile)
                mySplitFile = Value
            End Set
        End Property
        ''' <summary>
        ''' Report (5.10)
        ''' </summary>
        Public Property Report() As CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CIfaxPermanentReport)
                myReport = Value
            End Set
        End Property
        ''' <summary>
        ''' Structure Function
        ''' </summary>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Sub New()
            ' New does not create the three string members, because their field initializers
            ' already set them.
            mySmtp = New CSmtp
            myPop = New CPop
            myAuthentication = New CIfaxAuthentication
            myDateTime = New CDateTime
            myMdnDsn = New CMdnDsn
            mySplitFile = New CSplitFile
            myReport = New CIfaxPermanentReport
        End Sub

        ''' <summary>
        ''' Copy data
        ''' </summary>
        ''' <returns>return CPermanentIfax object</returns>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Function Copy() As CPermanentIfax
            Dim CopyInfo As New CPermanentIfax

            With CopyInfo
                .Smtp = Me.Smtp.Copy
                .Pop = Me.Pop.Copy
                .Authentication = Me.Authentication.Copy
                .DateTime = Me.DateTime.Copy
                ' Strings are immutable, so sharing the same reference is enough. A later change
                ' on either object replaces its reference rather than altering shared text.
                .MailAddress = Me.MailAddress
                .CharSet = Me.CharSet
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .SplitFile = Me.SplitFile.Copy
                .Report = Me.Report.Copy
            End With

            Return CopyInfo
        End Function
        ''' <summary>
        ''' Compare object
        ''' </summary>
        ''' <param name="objInfo">CPermanentIfax object</param>
        ''' <returns>True: Equal
        ''' <para> False: Not Equal</para></returns>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean

            ' If objInfo is Nothing, reading its members throws NullReferenceException rather than
            ' returning False.
            With objInfo
                If Not Smtp.Equals(.Smtp) Then Return False
                If Not Pop.Equals(.Pop) Then Return False
                If Not Authentication.Equals(.Authentication) Then Return False
                If Not DateTime.Equals(.DateTime) Then Return False
                ' String.Equals compares ordinally and case-sensitively, so "ABC" and "abc" count
                ' as different settings. If the other object's value is Nothing while this one
                ' holds text, the result is False.
                If Not MailAddress.Equals(.MailAddress) Then Return False
                If Not CharSet.Equals(.CharSet) Then Return False
                If Not MdnDsn.Equals(.MdnDsn) Then Return False
                If Not FileSize.Equals(.FileSize) Then Return False
                If Not SplitFile.Equals(.SplitFile) Then Return False
                If Not Report.Equals(.Report) Then Return False
            End With

            ' Reached only when all ten comparisons succeed.
            Return True
        End Function
    End Class
End Namespace
