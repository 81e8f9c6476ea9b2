' Holds three string settings that each start as an empty string, with a Copy that assigns them to
' a new instance and an Equals that compares them in turn with String.Equals.
Namespace Address

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV60.Device.Address")> _
    Public Class CAddressConfiguration

#Region "Member"
        Private mySupport As String = ""
        Private myMaxValue As String = ""
        Private myUserEdit As String = ""
#End Region

#Region "Properties"
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal value As String)
                mySupport = value
            End Set
        End Property

        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal value As String)
                myMaxValue = value
            End Set
        End Property

        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal value As String)
                myUserEdit = value
            End Set
        End Property

#End Region

#Region "初期化、複製・一致比較"
        ''' <summary>
        ''' Strings are immutable, so later changes to either object cannot affect the other.
        ''' </summary>
        Public Function Copy() As CAddressConfiguration

            Dim ObjCopy As New CAddressConfiguration

            '---データのコピー
            With ObjCopy
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With

            Copy = ObjCopy
            ObjCopy = Nothing

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and none of this object's three properties may be Nothing,
        ''' because both are dereferenced; the first differing property returns False, and the
        ''' comparison is ordinal and case-sensitive.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean

            With objInfo
                If (Support.Equals(.Support) = False) Then Return False
                If (MaxValue.Equals(.MaxValue) = False) Then Return False
                If (UserEdit.Equals(.UserEdit) = False) Then Return False
            End With
            '---すべて等しい場合---
            Return True

        End Function

#End Region

    End Class

End Namespace
