' Records three power states of the device (sub power, sleep and low power) as text, serialized
' under the Status XML namespace. The remarks give true and false as values, but the properties
' store any string and compare it as text. Copy returns a new object with the same three strings,
' and Equals compares them in order.
Imports System.Xml.Serialization

Namespace AdminInfo.Status
    <XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Status")> _
    Public Class CPowerStatus
#Region "Constructor"
        ''' <summary>プロパティ値の初期化を行う</summary>
        ''' <remarks>
        ''' SubPower,Sleep,LowPowerを初期化する
        ''' </remarks>
        Public Sub New()
            ' Repeats the field initializers, so a new instance has all three values "" before any
            ' setter runs.
            Me.mySubPower = ""
            Me.mySleep = ""
            Me.myLowPower = ""
        End Sub
#End Region

#Region "Property"
        ''' <summary>サブ電源状態</summary>
        Private mySubPower As String = ""
        ''' <summary>サブ電源状態</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - サブ電源ON(初期化中、準備中等）
        ''' false - サブ電源OFF
        ''' </remarks>
        Public Property SubPower() As String
            Get
                Return (Me.mySubPower)
            End Get
            Set(ByVal value As String)
                Me.mySubPower = value
            End Set
        End Property

        ''' <summary>スリープ状態</summary>
        Private mySleep As String = ""
        ''' <summary>スリープ状態</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - スリープ状態
        ''' false - スリープ解除状態
        ''' </remarks>
        Public Property Sleep() As String
            Get
                Return (Me.mySleep)
            End Get
            Set(ByVal value As String)
                Me.mySleep = value
            End Set
        End Property

        ''' <summary>節電状態</summary>
        Private myLowPower As String = ""
        ''' <summary>節電状態</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - 節電状態
        ''' false - 節電解除状態
        ''' </remarks>
        Public Property LowPower() As String
            Get
                Return (Me.myLowPower)
            End Get
            Set(ByVal value As String)
                Me.myLowPower = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCPowerStatusオブジェクト</returns>
        Public Function Copy() As CPowerStatus
            Dim obj As CPowerStatus
            Dim temp As New CPowerStatus

            With temp
                ' Strings are immutable, so sharing them gives a copy that changes only through
                ' its own setters.
                .SubPower = Me.SubPower
                .Sleep = Me.Sleep
                .LowPower = Me.LowPower
            End With

            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCPowerStatusオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CPowerStatus) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison: an object holding "True" does not equal one
                ' holding "true". objInfo and each property of this object must not be Nothing, or
                ' a NullReferenceException is thrown.
                If Me.SubPower.Equals(.SubPower) = False Then
                    Return (False)
                End If
                If Me.Sleep.Equals(.Sleep) = False Then
                    Return (False)
                End If
                If Me.LowPower.Equals(.LowPower) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region
    End Class
End Namespace
