' Stores two string values, an installed flag and a capacity, for XML serialization, with a
' field-by-field clone and a comparison of both strings. Both fields start as empty strings, so
' two freshly created instances compare equal and either method works without prior assignment.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>Memory(V4_1_0 MF-PF)</summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CMemory

        Private myInstalled As String = ""
        Private myCapacity As String = ""

        ''' <summary>メモリ搭載有無</summary>
        Public Property Installed() As String
            Get
                Return Me.myInstalled
            End Get
            Set(ByVal value As String)
                Me.myInstalled = value
            End Set
        End Property

        ''' <summary>メモリ容量</summary>
        Public Property Capacity() As String
            Get
                Return Me.myCapacity
            End Get
            Set(ByVal value As String)
                Me.myCapacity = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CMemory : 複製されたオブジェクト</returns>
        Public Function Copy() As CMemory
            Dim thisObj As CMemory = New CMemory
            With thisObj
                ' Assigning the same string references gives an independent clone because strings
                ' are immutable.
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CMemory) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "abc" and "ABC" differ; a
                ' mismatch here returns False without Capacity being checked.
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Capacity.Equals(.Capacity) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
