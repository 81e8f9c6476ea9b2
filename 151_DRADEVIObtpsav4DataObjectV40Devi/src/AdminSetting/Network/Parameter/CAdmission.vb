' Stores an admission filter as an enable flag held as Boolean text, plus a list of address
' ranges, serialized under the Admission type name. Copy and Equals treat the flag as text and
' hand the list to its own Copy and Equals. IsEnable converts the flag with CBool and CStr, and
' GetItemByIndex looks up a range by its string Index.
Option Explicit On
Option Strict On

Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="Admission")> _
    Public Class CAdmission

#Region "Member"
        ''' <summary>Enable</summary>
        Private myEnable As String
        ''' <summary>アドレス範囲一覧</summary>
        Private myAddressRangeList As CFilteringAddressRangeList

        '固定値
        Public Const AddressRangeList_MAX As Integer = 5
#End Region

#Region "Property"

        ''' <summary>Enable</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>アドレス範囲一覧</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal value As CFilteringAddressRangeList)
                myAddressRangeList = value
            End Set
        End Property
#End Region

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The flag starts as the text "False" so IsEnable reads False, and the list starts
            ' empty rather than as Nothing.
            Me.myEnable = "False"
            Me.myAddressRangeList = New CFilteringAddressRangeList()

        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdmission
            Dim objNew As New CAdmission

            With objNew
                .Enable = Me.Enable
                .AddressRangeList = Me.AddressRangeList.Copy()
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAdmission) As Boolean
            ' objInfo must not be Nothing. The flag is compared as exact ordinal text, so "False"
            ' and "false" differ; the list comparison is then left to the list class.
            With objInfo

                '   Address Match / Address Rangeのイネーブル
                If (Not (Me.Enable.Equals(.Enable))) Then
                    Return False
                End If

                'アドレス範囲一覧
                If (Not (Me.AddressRangeList.Equals(.AddressRangeList))) Then
                    Return False
                End If

            End With

            Return True

        End Function

        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Follows CBool's rules: "True" and "False" parse, and other text such as an empty
                ' string raises InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' アドレス範囲情報を取得する
        ''' </summary>
        ''' <param name="_Index"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange

            Dim intLoopCnt As Integer

            ' A linear scan returns the first range whose Index equals the argument. An empty list
            ' or no match returns Nothing, so callers must check the result. With duplicate Index
            ' values, only the earliest position can be found.
            For intLoopCnt = 0 To (Me.myAddressRangeList.Count - 1)
                If (Me.myAddressRangeList.Item(intLoopCnt).Index = _Index) Then
                    Return myAddressRangeList.Item(intLoopCnt)
                End If
            Next
            Return Nothing

        End Function

#End Region
    End Class

End Namespace
