' Holds three text settings for addresses (support, maximum value and user editing), each stored
' as a string that starts empty. Copy builds a new instance with the same strings. Equals compares
' the three settings in order and stops at the first difference.
Namespace Address
    ''' <summary>
    ''' クラス：アドレスのコンフィグレーション情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.Address")> _
    Public Class CAddressConfiguration
#Region "メンバー"

#End Region

#Region "プロパティ"

        Private mySupport As String = ""
        ''' <summary>サポート</summary>
        ''' <remarks></remarks>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal value As String)
                mySupport = value
            End Set
        End Property

        Private myMaxValue As String = ""
        ''' <summary>最大数</summary>
        ''' <remarks></remarks>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal value As String)
                myMaxValue = value
            End Set
        End Property
        Private myUserEdit As String = ""
        ''' <summary>ユーザー編集</summary>
        ''' <remarks></remarks>
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal value As String)
                myUserEdit = value
            End Set
        End Property


#End Region

#Region "関数"

        ''' <summary>
        ''' 自身の複製を生成します。
        ''' </summary>
        ''' <returns>複製されたクラス、失敗した場合はNothingを返します</returns>
        Public Function Copy() As CAddressConfiguration
            ' Strings cannot be changed in place, so sharing the same string instances leaves the
            ' copy independent of this object.
            Dim wkClass As New CAddressConfiguration
            With wkClass
                .Support = Support
                .MaxValue = MaxValue
                .UserEdit = UserEdit
            End With
            Return wkClass
        End Function

        ''' <summary>
        ''' The comparison is an ordinal, case-sensitive String.Equals, so Support "On" against "on"
        ''' returns False. objInfo and all three of this object's properties must be non-Nothing,
        ''' because Equals is called on each of them.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            '----------------------------------------------------------------------
            ' 内部データを比較
            '----------------------------------------------------------------------
            With objInfo
                If (Me.Support.Equals(.Support) = False) Then Return False
                If (Me.MaxValue.Equals(.MaxValue) = False) Then Return False
                If (Me.UserEdit.Equals(.UserEdit) = False) Then Return False
            End With

            Return True
        End Function

#End Region
    End Class
End Namespace
