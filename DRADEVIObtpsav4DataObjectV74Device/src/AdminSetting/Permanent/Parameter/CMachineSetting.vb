' Pairs a machine index with a MAC address, both kept as text, and provides a field-by-field copy
' and comparison.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMachineSetting
        Private myIndex As String
        Private myAddress As String

        ''' <summary>
        ''' マシンインデックス
        ''' </summary>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' MACアドレス
        ''' </summary>
        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As String)
                Me.myAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both fields start empty instead of Nothing, so Equals can call the instance
            ' String.Equals on them for default instances.
            Me.myIndex = ""
            Me.myAddress = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CMachineSetting
            Dim sendObj As New CMachineSetting
            With sendObj
                ' Plain assignment is enough, because strings cannot change in place and the copy
                ' stays independent of this instance.
                .Index = Me.Index
                .Address = Me.Address
            End With
            Return sendObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMachineSetting) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so an address written "aa-bb" does
                ' not match "AA-BB". The index is checked first, and the address is tested only
                ' when the indexes match.
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Address.Equals(.Address) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
