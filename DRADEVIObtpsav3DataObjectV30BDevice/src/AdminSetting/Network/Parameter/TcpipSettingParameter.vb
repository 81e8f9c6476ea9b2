' Defines several XML-serializable TCP/IP setting classes that share one pattern. Values are
' stored as strings so XmlSerializer writes them as text, XmlIgnore Boolean properties convert
' them for code, Copy builds a fresh instance, and Equals compares fields in order. CAdmission
' pairs an enable flag with an address-range list and a lookup by Index. CAuthenticationUser and
' CAutoConfig have typed CollectionBase lists that copy and compare element by element.
' CAutoReceiveCheck stores On/Off rather than True/False, and CBinaryDivision converts a stored
' size to and from a display value in units of 100.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    '***************************************************************************    
    ' Class/Module Name     :    CAdmission
    '***************************************************************************  
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CAdmission

#Region "Variable"

        ''' <summary>
        ''' Holds "True"/"False" text that IsEnable reads through CBool; other text makes IsEnable
        ''' throw.
        ''' </summary>
        Private myEnable As String = "False"                    ' Nullable

        ''' <summary>
        ''' Created with the object, so AddressRangeList, Copy and GetItemByIndex do not start from
        ''' Nothing, though the setter can replace it.
        ''' </summary>
        Private myAddressRangeList As New CFilteringAddressRangeList

        ''' <summary>
        ''' The value is only declared here; this class does not cap the list at five ranges.
        ''' </summary>
        Public Const AddressRangeList_MAX As Integer = 5

#End Region

#Region "Property"
        ''' <summary>
        ''' Enable
        ''' Nullable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' AddressRangeList
        ''' </summary>
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal Value As CFilteringAddressRangeList)
                myAddressRangeList = Value
            End Set
        End Property


#End Region

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CAdmission
            Dim objCAdmission As New CAdmission

            With objCAdmission
                .Enable = Enable
                ' How deep the copy of the ranges goes depends on CFilteringAddressRangeList.Copy.
                .AddressRangeList = AddressRangeList.Copy()
            End With
            Return objCAdmission
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAdmission) As Boolean

            ' Enable is compared ordinally first, and only when it matches does the list's own
            ' Equals decide. objInfo must not be Nothing.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.AddressRangeList.Equals(.AddressRangeList) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' IsEnable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on text accepts "True"/"False" in any case and numbers; "", "On" and
                ' similar text throw InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", so the getter can always convert what the setter
                ' stored.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' GetItemByIndex
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            ' A linear scan that returns the first range whose Index equals _Index under VB string
            ' comparison. It returns the live element, or Nothing when nothing matches or the list
            ' is empty.
            For i As Integer = 0 To Me.myAddressRangeList.Count - 1
                If Me.myAddressRangeList(i).Index = _Index Then
                    Return Me.myAddressRangeList(i)
                End If
            Next
            Return Nothing
        End Function
    End Class

    '***************************************************************************    
    ' Class/Module Name     :    CAuthenticationUser
    '***************************************************************************  
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthenticationUser

#Region "Variable"

        ''' <summary>
        ''' All five fields are strings so they serialize as text; each starts as "" except
        ''' PasswordEnable.
        ''' </summary>
        Private myIndex As String = ""                          ' Nullable
        Private myUser As String = ""                           ' Nullable
        Private myPassword As String = ""                       ' Nullable
        Private myDomainName As String = ""                     ' Nullable
        ''' <summary>
        ''' The Boolean False is converted to the string "False" at initialization, the same text
        ''' IsPasswordEnable's setter writes.
        ''' </summary>
        Private myPasswordEnable As String = False              ' Nullable

#End Region

#Region "Property"

        ''' <summary>
        ''' Index
        ''' Nullable
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property


        ''' <summary>
        ''' User
        ''' </summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        ''' <summary>
        ''' Password
        ''' Nullable
        ''' </summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' DomainName
        ''' Nullable
        ''' </summary>
        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal Value As String)
                myDomainName = Value
            End Set
        End Property

        ''' <summary>
        ''' PasswordEnable
        ''' Nullable
        ''' </summary>
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CAuthenticationUser
            Dim objCAuthenticationUser As New CAuthenticationUser

            With objCAuthenticationUser
                ' Every field is copied, Password included, so the duplicate carries the same
                ' credentials.
                .Index = Index
                .User = User
                .Password = Password
                .DomainName = DomainName
                .PasswordEnable = PasswordEnable

            End With
            Return objCAuthenticationUser
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean

            ' Fields are checked in the order Index, User, Password, DomainName, PasswordEnable,
            ' and the first ordinal mismatch returns False; for example, DomainName "ABC" and
            ' "abc" are unequal. objInfo and these fields must not be Nothing.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                ElseIf Not Me.User.Equals(.User) Then
                    Return False
                ElseIf Not Me.Password.Equals(.Password) Then
                    Return False
                ElseIf Not Me.DomainName.Equals(.DomainName) Then
                    Return False
                ElseIf Not Me.PasswordEnable.Equals(.PasswordEnable) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' IsPasswordEnable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case, while "" or other text throws
                ' InvalidCastException.
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = CStr(Value)
            End Set
        End Property


    End Class

    '***************************************************************************    
    ' Class/Module Name     :    CAuthenticationUserList
    '***************************************************************************  
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthenticationUserList
        Inherits CollectionBase

        ''' <summary>
        ''' A public parameterless constructor, which XmlSerializer needs to create the list.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Item
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                ' An index outside 0..Count-1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CAuthenticationUser)
            End Get
            Set(ByVal Value As CAuthenticationUser)
                List(index) = Value
            End Set
        End Property


        ''' <summary>
        ''' Add
        ''' </summary>
        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException; the return value is the
            ' new element's position.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            ' Matches by reference only, because CAuthenticationUser does not override
            ' Object.Equals.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        Public Sub Remove(ByVal value As CAuthenticationUser)
            ' Throws ArgumentException when value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CAuthenticationUserList
            Dim objCollection As New CAuthenticationUserList

            For i As Integer = 0 To Count - 1
                ' Each user is copied in order, so the new list shares no CAuthenticationUser
                ' objects with this one.
                objCollection.Add(Me(i).Copy())
            Next
            Return objCollection
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean
            ' Nothing compares as unequal rather than throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Compares position by position with CAuthenticationUser.Equals, so the same users in
            ' another order are unequal.
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True

        End Function
    End Class

    '***************************************************************************    
    ' Class/Module Name     :    CAutoConfig
    '***************************************************************************  
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoConfig

#Region "Variable"

        Private myIndex As String = ""                          ' Nullable
        Private myName As String = ""                           ' Nullable
        ''' <summary>
        ''' Starts as "False", which CBool reads as False; an empty string here would make IsEnable
        ''' throw.
        ''' </summary>
        Private myEnable As String = "False"                    ' Nullable

#End Region

#Region "Property"

        ''' <summary>
        ''' Index
        ''' Nullable
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property


        ''' <summary>
        ''' Name
        ''' Nullable
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Enable
        ''' Nullable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CAutoConfig
            Dim objCAutoConfig As New CAutoConfig

            With objCAutoConfig
                ' Field-by-field copy; the strings are immutable, so the result is independent of
                ' this instance.
                .Index = Index
                .Name = Name
                .Enable = Enable
            End With
            Return objCAutoConfig
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoConfig) As Boolean

            With objInfo
                ' Index, Name and Enable are compared ordinally in that order, and objInfo must
                ' not be Nothing.
                If Not Me.Index.Equals(.Index) Then
                    Return False
                ElseIf Not Me.Name.Equals(.Name) Then
                    Return False
                ElseIf Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' IsEnable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case; other text throws
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class

    '***************************************************************************    
    ' Class/Module Name     :    CAutoConfigList
    '***************************************************************************  
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoConfigList
        Inherits CollectionBase

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Item
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAutoConfig
            Get
                ' An index outside 0..Count-1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CAutoConfig)
            End Get
            Set(ByVal Value As CAutoConfig)
                List(index) = Value
            End Set
        End Property


        ''' <summary>
        ''' Add
        ''' </summary>
        Public Function Add(ByVal value As CAutoConfig) As Integer
            ' Nothing is rejected by CollectionBase with ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        Public Function IndexOf(ByVal value As CAutoConfig) As Integer
            ' Matches by reference, so a value-equal copy is not found.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAutoConfig)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        Public Sub Remove(ByVal value As CAutoConfig)
            ' Throws ArgumentException when value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        Public Function Contains(ByVal value As CAutoConfig) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CAutoConfigList
            Dim objCollection As New CAutoConfigList

            For i As Integer = 0 To Count - 1
                ' Each CAutoConfig is copied, so the two lists share no elements.
                objCollection.Add(Me(i).Copy())
            Next
            Return objCollection
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoConfigList) As Boolean
            ' A Nothing argument returns False instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' The comparison is order-sensitive: equal entries in a different order make the lists
            ' unequal.
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True

        End Function

    End Class

    '***************************************************************************    
    ' Class/Module Name     :    CAutoReceiveCheck
    '***************************************************************************  
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoReceiveCheck

#Region "Variable"

        ''' <summary>
        ''' Initialized from the private constant below, which is resolved at compile time, so
        ''' declaration order does not matter. The stored text is "On", unlike the "True"/"False"
        ''' text kept by the other classes in this file.
        ''' </summary>
        Private myEnable As String = Enable_On                  ' Nullable
        ''' <summary>
        ''' The default interval text "15" is stored and compared as text only; nothing here checks
        ''' that it is numeric.
        ''' </summary>
        Private myPollingInterval As String = "15"              ' Nullable
        ''' <summary>
        ''' These constants are private, so outside code either sets Enable as raw text or goes
        ''' through IsEnable.
        ''' </summary>
        Private Const Enable_On As String = "On"
        Private Const Enable_Off As String = "Off"
#End Region

#Region "Property"

        ''' <summary>
        ''' Enable
        ''' Nullable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' PollingInterval
        ''' Nullable
        ''' </summary>
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal Value As String)
                myPollingInterval = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Contructor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CAutoReceiveCheck
            Dim objCAutoReceiveCheck As New CAutoReceiveCheck

            With objCAutoReceiveCheck
                .Enable = Enable
                .PollingInterval = PollingInterval
            End With
            Return objCAutoReceiveCheck
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoReceiveCheck) As Boolean

            With objInfo
                ' Enable and then PollingInterval are compared as text, so "15" and "015" differ.
                ' objInfo must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.PollingInterval.Equals(.PollingInterval) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' IsEnable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' True only for text equal to "On"; "Off", "", "True" and Nothing all read as
                ' False, and unlike the CBool-based classes this getter does not throw.
                If myEnable = Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "On" or "Off", never "True"/"False".
                If Value Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
        End Property

    End Class

    '***************************************************************************    
    ' Class/Module Name     :    CBinaryDivision
    '***************************************************************************  
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CBinaryDivision

#Region "Variable"

        ''' <summary>
        ''' Starts as "False" so that IsEnable's CBool does not throw on a new object.
        ''' </summary>
        Private myEnable As String = "False"                    ' Nullable
        ''' <summary>
        ''' Holds the size in stored units; DispDivisionSize shows it in units of DIVISIONSIZE_MIN.
        ''' </summary>
        Private myDivisionSize As String = ""                   ' Nullable

        ''' <summary>
        ''' Serves as both the minimum and the display unit: stored values below it display as 1,
        ''' and larger ones are divided by it.
        ''' </summary>
        Private Const DIVISIONSIZE_MIN As Double = 100

#End Region

#Region "Property"

        ''' <summary>
        ''' Enable
        ''' Nullable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' DivisionSize
        ''' Nullable
        ''' </summary>
        Public Property DivisionSize() As String
            Get
                Return myDivisionSize
            End Get
            Set(ByVal Value As String)
                myDivisionSize = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Contructor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CBinaryDivision
            Dim objCBinaryDivision As New CBinaryDivision

            With objCBinaryDivision
                .Enable = Enable
                .DivisionSize = DivisionSize
            End With
            Return objCBinaryDivision
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBinaryDivision) As Boolean

            With objInfo
                ' Enable and then DivisionSize are compared as text, so "300" and "300.0" differ
                ' although both display as 3.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.DivisionSize.Equals(.DivisionSize) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' IsEnable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case; other text throws
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' DispDivisionSize
        ''' Nullable
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Public Property DispDivisionSize() As String
            Get
                ' Non-numeric text (including "") or any value under 100 displays as "1"; for
                ' example, "0" and "50" both give "1".
                If Not IsNumeric(myDivisionSize) OrElse _
                      CDbl(myDivisionSize) < DIVISIONSIZE_MIN Then
                    Return CStr(1)                                       ' return minimum size
                Else
                    ' Divides by 100 and rounds with CInt, which rounds halves to even: "1000"
                    ' gives "10", "250" gives 2.5 and then "2", and "350" gives 3.5 and then "4".
                    Return CStr(CInt(CDbl(myDivisionSize) / DIVISIONSIZE_MIN))
                End If
            End Get
            Set(ByVal Value As String)
                If Not IsNumeric(Value) Then
                    ' Non-numeric input is stored unchanged, so the getter later reports "1" for
                    ' it.
                    myDivisionSize = Value
                Else
                    ' Numeric input is rounded to an Integer and then multiplied by 100: "3"
                    ' stores "300", and "2.5" rounds to 2 and stores "200". A display value above
                    ' 21474836 overflows Integer and throws OverflowException. "0" stores "0",
                    ' which the getter then shows as "1".
                    myDivisionSize = CStr(CInt(Value) * 100)
                End If
            End Set
        End Property
    End Class

End Namespace
