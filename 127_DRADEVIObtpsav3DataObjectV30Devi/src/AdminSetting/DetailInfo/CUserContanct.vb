' Holds four contact strings for the device's user contact as an XML-serializable object nested in
' CDeviceGeneralInfo. Copy and Equals cover all four fields, and CDeviceGeneralInfo relies on them
' when it clones or compares its UserContanct.
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' システム一般  UserContanct
    ''' (Contact:Phone,Location)
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo")> _
    Public Class CUserContanct

#Region "Member"
        ''' <summary>
        ''' Fields start as empty strings, so Equals can dereference them on a new instance; a
        ''' Nothing assigned through a setter would make Equals throw.
        ''' </summary>
        Private myContact As String = ""
        Private myName As String = ""
        Private myLocation As String = ""
        Private myInternalNumber As String = ""
#End Region

#Region "Property"

        ''' <summary>Contact</summary>
        ''' <value>Contact</value>
        ''' <returns>Contact</returns>
        ''' <remarks></remarks>
        Public Property Contact() As String
            Get
                Return Me.myContact
            End Get
            Set(ByVal Value As String)
                Me.myContact = Value
            End Set
        End Property

        ''' <summary>Name</summary>
        ''' <value>Name</value>
        ''' <returns>Name</returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>Location</summary>
        ''' <value>Location</value>
        ''' <returns>Location</returns>
        ''' <remarks></remarks>
        Public Property Location() As String
            Get
                Return Me.myLocation
            End Get
            Set(ByVal Value As String)
                Me.myLocation = Value
            End Set
        End Property

        ''' <summary>InternalNumber</summary>
        ''' <value>InternalNumber</value>
        ''' <returns>InternalNumber</returns>
        ''' <remarks></remarks>
        Public Property InternalNumber() As String
            Get
                Return Me.myInternalNumber
            End Get
            Set(ByVal Value As String)
                ' Stored as text with no numeric check, so leading zeros are kept and take part in
                ' Equals.
                Me.myInternalNumber = Value
            End Set
        End Property

#End Region

#Region "constructor"
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'プロパティー初期設定
        End Sub
#End Region

#Region "method"
        ''' <summary>
        ''' データー複製処理
        ''' </summary>
        ''' <returns>複製本体</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserContanct
            ' Copies the four strings; strings are immutable, so the clone stays independent of
            ' later edits to this object.
            Dim objCopy As New CUserContanct

            With objCopy
                .Contact = Me.Contact
                .Name = Me.Name
                .Location = Me.Location
                .InternalNumber = Me.InternalNumber
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserContanct) As Boolean

            ' objInfo must not be Nothing. Fields are compared with ordinal, case-sensitive
            ' String.Equals, so a Location of "Floor 2" and one of "floor 2" differ, and the
            ' method returns False at the first mismatch.
            With objInfo
                If Not Me.Contact.Equals(.Contact) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Location.Equals(.Location) Then Return False
                If Not Me.InternalNumber.Equals(.InternalNumber) Then Return False


            End With
            ' Reached only when all four fields match; two new instances compare equal since every
            ' field is empty.
            Return True
        End Function
#End Region

    End Class
End Namespace
