' Defines two settings objects. CAdminSearchAttributeAuth keeps Permission and Enable as
' "On"/"Off" text, and Boolean views over them are left out of XML. CAdmission keeps an Enable
' string and a list of filtering address ranges. Both have a Copy that clones every value,
' including a copy of the range list, and an Equals that compares field by field. The Boolean
' properties translate between the stored text and True/False, so code can use either form while
' the XML keeps only the text.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    Public Class CAdminSearchAttributeAuth
        ''' <summary>
        ''' Constants are resolved at compile time, so it works to use COMMON_OFF here even though
        ''' it is declared further down.
        ''' </summary>
        Private myPermission As String = COMMON_OFF

        Private myEnable As String = COMMON_OFF

        Private mySearchAttribute As String = ""
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property Permission() As String
            Get
                Return myPermission
            End Get
            Set(ByVal Value As String)
                myPermission = Value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CAdminSearchAttributeAuth
            Dim objInfo As New CAdminSearchAttributeAuth()

            With objInfo
                .Permission = Permission
                .Enable = Enable
                .SearchAttribute = SearchAttribute
            End With
            Return objInfo
        End Function


        Overloads Function Equals(ByVal objInfo As CAdminSearchAttributeAuth) As Boolean
            With objInfo
                If Not Permission.Equals(.Permission) Then
                    Return False
                End If

                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not SearchAttribute.Equals(.SearchAttribute) Then
                    Return False
                End If

            End With
            Return True
        End Function
        ''' <summary>
        ''' Not serialized, because it only reflects myPermission. Reading it has a side effect: an
        ''' empty or Nothing value is rewritten to "Off" before the test. Only the exact text "On"
        ''' gives True; "on" or "ON" give False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPermission() As Boolean
            Get
                If String.IsNullOrEmpty(myPermission) Then
                    myPermission = COMMON_OFF
                End If
                If myPermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always writes one of the two canonical strings, so a value set through this
                ' property round-trips exactly through the XML.
                If Value Then
                    myPermission = COMMON_ON
                Else
                    myPermission = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="Admission")> _
    Public Class CAdmission
        ''' <summary>
        ''' Stored as the text "False" rather than "Off", because IsEnable parses it with CBool.
        ''' </summary>
        Private myEnable As String = "False"
        Private myAddressRangeList As New CFilteringAddressRangeList
        ''' <summary>
        ''' The upper bound is exposed for callers. Nothing in this class enforces it when ranges
        ''' are added.
        ''' </summary>
        Public Const AddressRangeList_MAX As Integer = 5
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal value As CFilteringAddressRangeList)
                myAddressRangeList = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CAdmission
            Dim objInfo As New CAdmission

            With objInfo
                .Enable = Enable
                ' Calls the list's own Copy, so the new CAdmission does not share its range list
                ' with the original.
                .AddressRangeList = AddressRangeList.Copy()
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Scans the ranges in order and returns the first one whose Index equals _Index. It
        ''' returns Nothing when there is no match or the list is empty.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange

            For iLoop As Integer = 0 To myAddressRangeList.Count - 1
                If myAddressRangeList(iLoop).Index = _Index Then
                    Return myAddressRangeList(iLoop)
                End If
            Next
            Return Nothing
        End Function

        Overloads Function Equals(ByVal objInfo As CAdmission) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                ' objInfo must not be Nothing. The range lists are compared by whatever Equals
                ' CFilteringAddressRangeList provides.
                If Not AddressRangeList.Equals(.AddressRangeList) Then
                    Return False
                End If
            End With

            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" and "False" in any case. Text such as "On", "" or Nothing
                ' in myEnable raises an InvalidCastException here.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is implicitly converted to the text "True" or "False", which CBool
                ' above reads back unchanged.
                myEnable = value
            End Set
        End Property

    End Class
End Namespace

