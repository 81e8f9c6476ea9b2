' Holds the full description of one box: its identifier, its name and attribute data in
' CCommonBoxInf, several password and flag strings, and creation data in CCreateInf. Every member
' is text or a nested object, so XmlSerializer writes it as plain elements. Copy gives an instance
' whose nested CCommonBoxInf and CCreateInf are new objects built by their own Copy methods, and
' Equals compares all ten members. CRelayBoxList and CBulletinBoardBoxList hold these objects and
' build their Copy and Equals from these two methods.
Imports System.Xml.Serialization

Namespace Box

    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
    Public Class CBoxInfo

        ' Variables
        Private myBoxID As String = ""
        ''' <summary>
        ''' The nested objects are created with their fields, so ComInf and CreateInf are set on a
        ''' new instance; Copy and Equals call through them without checking for Nothing.
        ''' </summary>
        Private myComInf As New CCommonBoxInf()
        Private myPassword As String = ""
        ''' <summary>
        ''' With SearchKey "Other", WellUse "False" and LifeTime "0" as defaults, an untouched
        ''' instance does not equal one whose fields were all cleared to empty strings.
        ''' </summary>
        Private mySearchKey As String = "Other"
        ''' <summary>
        ''' WellUse keeps its flag as text with no Boolean wrapper, so callers compare or parse the
        ''' string themselves.
        ''' </summary>
        Private myWellUse As String = "False"
        Private myCommunicationPassword As String = ""
        Private myLifeTime As String = "0"
        Private myCreateInf As New CCreateInf()
        Private myValidPassword As String = ""
        Private myNumberOfFile As String = ""


        ''' <summary>
        ''' BoxID  Property
        ''' </summary>
        Public Property BoxID() As String
            Get
                Return Me.myBoxID
            End Get
            Set(ByVal Value As String)
                Me.myBoxID = Value
            End Set
        End Property
        ''' <summary>
        ''' ComInf  Property
        ''' </summary>
        Public Property ComInf() As CCommonBoxInf
            Get
                Return Me.myComInf
            End Get
            Set(ByVal Value As CCommonBoxInf)
                Me.myComInf = Value
            End Set
        End Property
        ''' <summary>
        ''' Password  Property
        ''' </summary>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' SearchKey  Property
        ''' </summary>
        Public Property SearchKey() As String
            Get
                Return Me.mySearchKey
            End Get
            Set(ByVal Value As String)
                Me.mySearchKey = Value
            End Set
        End Property
        ''' <summary>
        ''' WellUse  Property
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return Me.myWellUse
            End Get
            Set(ByVal Value As String)
                Me.myWellUse = Value
            End Set
        End Property
        ''' <summary>
        ''' CommunicationPassword  Property
        ''' </summary>
        Public Property CommunicationPassword() As String
            Get
                Return Me.myCommunicationPassword
            End Get
            Set(ByVal Value As String)
                Me.myCommunicationPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' LifeTime  Property
        ''' </summary>
        Public Property LifeTime() As String
            Get
                Return Me.myLifeTime
            End Get
            Set(ByVal Value As String)
                Me.myLifeTime = Value
            End Set
        End Property
        ''' <summary>
        ''' CreateInf  Property
        ''' </summary>
        Public Property CreateInf() As CCreateInf
            Get
                Return Me.myCreateInf
            End Get
            Set(ByVal Value As CCreateInf)
                Me.myCreateInf = Value
            End Set
        End Property
        ''' <summary>
        ''' ValidPassword  Property
        ''' </summary>
        Public Property ValidPassword() As String
            Get
                Return Me.myValidPassword
            End Get
            Set(ByVal Value As String)
                Me.myValidPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' NumberOfFile  Property
        ''' </summary>
        Public Property NumberOfFile() As String
            Get
                Return Me.myNumberOfFile
            End Get
            Set(ByVal Value As String)
                Me.myNumberOfFile = Value
            End Set
        End Property


        ''' <summary>
        ''' Copy of this instance.
        ''' </summary>
        Public Function Copy() As CBoxInfo
            ' Strings are assigned as they are because they are immutable; only the two nested
            ' objects go through their own Copy, which builds new objects, so edits to the copy's
            ' ComInf or CreateInf do not reach this instance.
            Dim objDest As New CBoxInfo()

            With objDest
                .BoxID = Me.BoxID
                .ComInf = Me.ComInf.Copy
                .Password = Me.Password
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .CommunicationPassword = Me.CommunicationPassword
                .LifeTime = Me.LifeTime
                .CreateInf = Me.CreateInf.Copy
                .ValidPassword = Me.ValidPassword
                .NumberOfFile = Me.NumberOfFile

            End With

            Return objDest

        End Function

        ''' <summary>
        ''' If the given object is equal to this instance.
        ''' </summary>
        ''' <param name="objInfo">The given object.</param>
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean


            ' objInfo must not be Nothing, and neither may any member on either side, since each
            ' check calls Equals on it; checks run in field order and stop at the first mismatch,
            ' so two boxes with the same BoxID but different Password compare False.
            With objInfo
                If Me.BoxID.Equals(.BoxID) = False Then Return False
                ' This resolves to the typed overload in CCommonBoxInf, which compares BoxName and
                ' then the attribute's Category, BoxType and Attribute.
                If Me.ComInf.Equals(.ComInf) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.SearchKey.Equals(.SearchKey) = False Then Return False
                If Me.WellUse.Equals(.WellUse) = False Then Return False
                If Me.CommunicationPassword.Equals(.CommunicationPassword) = False Then Return False
                If Me.LifeTime.Equals(.LifeTime) = False Then Return False
                ' The typed overload in CCreateInf compares UserName, CreatorName and then Time.
                If Me.CreateInf.Equals(.CreateInf) = False Then Return False
                If Me.ValidPassword.Equals(.ValidPassword) = False Then Return False
                If Me.NumberOfFile.Equals(.NumberOfFile) = False Then Return False

            End With

            Return True

        End Function
    End Class
End Namespace
