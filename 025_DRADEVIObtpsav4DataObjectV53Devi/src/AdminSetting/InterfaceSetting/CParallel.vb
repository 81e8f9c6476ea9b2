' Holds parallel-port interface settings as four string fields, which XML serialization reads and
' writes through the public properties under the namespace set on the class. Copy builds a new
' instance field by field. Equals compares the same four fields in order with ordinal,
' case-sensitive string comparison and stops at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace AdminSetting.InterfaceSetting

    ''' <summary>Parallel(Common)</summary>
    <XmlType(Namespace:="DataObjectV53.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

        ''' <summary>
        ''' All four fields start as empty strings, so two freshly constructed instances compare
        ''' equal. The Equals calls made on Me only meet Nothing if a setter assigned it.
        ''' </summary>
        Private myEnable As String = ""
        Private myMode As String = ""
        Private myProductID As String = ""
        Private myTimeOut As String = ""

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Mode</summary>
        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal value As String)
                Me.myMode = value
            End Set
        End Property

        ''' <summary>ProductID</summary>
        Public Property ProductID() As String
            Get
                Return Me.myProductID
            End Get
            Set(ByVal value As String)
                Me.myProductID = value
            End Set
        End Property

        ''' <summary>TimeOut</summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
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
        ''' <returns>CParallel : 複製されたオブジェクト</returns>
        Public Function Copy() As CParallel
            ' Strings are immutable, so sharing the same references is enough; replacing a
            ' property on the copy later leaves the original unchanged.
            Dim thisObj As CParallel = New CParallel
            With thisObj
                .Enable = Me.Enable
                .Mode = Me.Mode
                .ProductID = Me.ProductID
                .TimeOut = Me.TimeOut
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CParallel) As Boolean
            ' objInfo must not be Nothing, or the first member access through With raises
            ' NullReferenceException. Comparison is case-sensitive, so an Enable of "On" against
            ' "on" returns False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Mode.Equals(.Mode) Then Return False
                If Not Me.ProductID.Equals(.ProductID) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
