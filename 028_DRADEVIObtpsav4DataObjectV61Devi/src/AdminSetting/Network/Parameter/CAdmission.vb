' Holds the authenticated-access permission for address filtering: an enable flag kept as Boolean
' text ("True"/"False") and a list of address ranges. IsEnable converts between that text and a
' Boolean. Copy copies the range list through its own Copy, and GetItemByIndex scans that list for
' an entry by its Index value.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(TypeName:="Admission")>
    Public Class CAdmission

        ''' <summary>認証付許可(機能状態)</summary>
        Private myEnable As String = Boolean.FalseString
        ''' <summary>アドレス範囲</summary>
        Private myAddressRangeList As New Parameter.CFilteringAddressRangeList()

        ''' <summary>
        ''' Nothing in this class checks the length of the list against this limit.
        ''' </summary>
        Public Const AddressRangeList_MAX As Integer = 5

        '' 認証付許可(真偽値)
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(value As String)
                myEnable = value
            End Set
        End Property

        ''  アドレス範囲
        Public Property AddressRangeList() As Parameter.CFilteringAddressRangeList
            Get
                Return (myAddressRangeList)
            End Get
            Set(value As Parameter.CFilteringAddressRangeList)
                myAddressRangeList = value
            End Set
        End Property

        Public Sub New()

        End Sub
        


        Public Shadows Function Copy() As CAdmission
            Dim objAdmission As New CAdmission
            With objAdmission
                .Enable = Me.Enable
                .AddressRangeList = Me.AddressRangeList.Copy
            End With
            Return (objAdmission)
        End Function

        Public Shadows Function Equals(objInfo As CAdmission) As Boolean
            ' objInfo must not be Nothing. Enable is compared as text, so "true" and "True" differ
            ' here, although IsEnable reads both as True.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.AddressRangeList.Equals(.AddressRangeList) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>有効(無効)フラグ（条件付含む）</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on the stored text: "True" and "False" convert in any letter case, numeric
                ' text such as "0" converts too, and text like "On" throws an
                ' InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(value As Boolean)
                ' CStr gives "True" or "False", the same form as the Boolean.FalseString default.
                Me.myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>アドレス範囲</summary>
        Public Function GetItemByIndex(_Index As String) As Parameter.CFilteringAddressRange
            For i As Integer = 0 To Me.myAddressRangeList.Count - 1
                ' A linear scan that returns the first entry whose Index matches. It returns
                ' Nothing when no entry matches, e.g. when the list is empty.
                If Me.myAddressRangeList.Item(i).Index = _Index Then
                    Return (Me.myAddressRangeList.Item(i))
                End If
            Next
            Return (Nothing)	'Not Found
        End Function


    End Class

End Namespace
