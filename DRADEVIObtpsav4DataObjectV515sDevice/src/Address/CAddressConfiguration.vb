' Holds three text settings of an address configuration as one XML-serializable record. Copy
' builds a new instance holding the same three values, and Equals compares them one by one,
' stopping at the first difference.
Namespace Address

#Region " CAddressConfiguration(データ1件単位のクラス) "

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address")> _
Public Class CAddressConfiguration

#Region " データ1件単位のクラス "

    ''' <summary>
    ''' Each backing string starts out empty rather than Nothing, so Copy and Equals work on a
    ''' freshly built instance; a setter given Nothing would make Equals throw when it calls Equals
    ''' on that value.
    ''' </summary>
    Private mySupport As String = ""
    Public Property Support() As String
        Get
            Return mySupport
        End Get
        Set(ByVal value As String)
            mySupport = value
        End Set
    End Property

    Private myMaxValue As String = ""
    Public Property MaxValue() As String
        Get
            Return myMaxValue
        End Get
        Set(ByVal value As String)
            myMaxValue = value
        End Set
    End Property

    Private myUserEdit As String = ""
    Public Property UserEdit() As String
        Get
            Return myUserEdit
        End Get
        Set(ByVal value As String)
            myUserEdit = value
        End Set
    End Property

#End Region

#Region " クラス基本メソッド "

    Public Function Copy() As CAddressConfiguration

        Dim oInstance As New CAddressConfiguration
        With oInstance

            .Support = Me.Support
            .MaxValue = Me.MaxValue
            .UserEdit = Me.UserEdit
        End With
        Return oInstance
    End Function


    ''' <summary>
    ''' String.Equals here is ordinal and case-sensitive, so "10" and "010" count as different;
    ''' objInfo must not be Nothing because its members are read without a check.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
        With objInfo
            If Not Me.Support.Equals(.Support) Then Return False
            If Not Me.MaxValue.Equals(.MaxValue) Then Return False
            If Not Me.UserEdit.Equals(.UserEdit) Then Return False
        End With
        Return True
    End Function

#End Region

#Region " 付加的な公開プロパティ "
#End Region

#Region " 状態諸問合せメソッド "
#End Region

#Region " 公開メソッド "
#End Region


End Class

#End Region

End Namespace
