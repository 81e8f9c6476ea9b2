' Holds memory option details as two strings, installed status and capacity. Copy duplicates both
' into a new object, and Equals compares both in order; CLoadingOption uses them for its Memory
' property.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' メモリ情報
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CMemory

        ''' <summary>
        ''' Both fields start empty, so a new CMemory passes Equals against another new one: ""
        ''' equals "" in both checks.
        ''' </summary>
        Private myInstalled As String = ""
        Private myCapacity As String = ""

        ''' <summary>
        ''' 搭載有無
        ''' </summary>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal value As String)
                myInstalled = value
            End Set
        End Property

        ''' <summary>
        ''' 容量
        ''' </summary>
        Public Property Capacity() As String
            Get
                Return myCapacity
            End Get
            Set(ByVal value As String)
                myCapacity = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトと同じ値を持つオブジェクトを生成します.
        ''' </summary>
        ''' <returns>生成された値を持つオブジェクト</returns>
        Public Function Copy() As CMemory

            Dim objInfo As New CMemory
            With objInfo
                ' Copies by assignment, so the original and the copy can be edited separately
                ' afterwards.
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトと値が等しいかどうかを判定します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>値が等しい場合、Trueを返します.</returns>
        Public Function Equals(ByVal objInfo As CMemory) As Boolean
            With objInfo
                ' Returns at the first difference, so a mismatch in Installed never reaches the
                ' Capacity check.
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Capacity.Equals(.Capacity) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
