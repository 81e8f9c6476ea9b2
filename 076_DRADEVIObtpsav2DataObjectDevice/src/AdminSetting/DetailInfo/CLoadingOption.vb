' Describes the optional hardware loaded on a device: six child objects for HDD, memory, duplex
' unit, ADF, input unit and output unit, plus three string fields. Copy makes a deep copy by
' calling Copy on each child object. Equals compares by value by delegating to each child's own
' typed Equals, so the child classes' Copy and Equals decide what is duplicated and compared here.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' 機器仕様情報(オプション情報)
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo")> _
    Public Class CLoadingOption

        ''' <summary>
        ''' Every child object is created up front, so a new CLoadingOption can be copied or
        ''' compared at once. The child properties accept Nothing, and after that Copy and Equals
        ''' throw NullReferenceException on that child.
        ''' </summary>
        Private myHdd As New CHdd
        Private myMemory As New CMemory
        Private myDuplex As New CDuplex
        Private myAdf As New CAdf
        Private myInputUnit As New CInputUnit
        Private myOutputUnit As New COutputUnit
        ''' <summary>
        ''' The last three fields are plain strings initialised to empty, not nested objects, so
        ''' Copy assigns them directly instead of calling Copy.
        ''' </summary>
        Private myKmrds As String = ""
        Private myExternalTrackManagementDevice As String = ""
        Private myKeyCounter As String = ""

        ''' <summary>
        ''' HDD
        ''' </summary>
        Public Property Hdd() As CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As CHdd)
                myHdd = value
            End Set
        End Property

        ''' <summary>
        ''' メモリ
        ''' </summary>
        Public Property Memory() As CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal value As CMemory)
                myMemory = value
            End Set
        End Property

        ''' <summary>
        ''' 両面ユニット
        ''' </summary>
        Public Property Duplex() As CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal value As CDuplex)
                myDuplex = value
            End Set
        End Property

        ''' <summary>
        ''' ADF
        ''' </summary>
        Public Property Adf() As CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal value As CAdf)
                myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' 給紙ユニット
        ''' </summary>
        Public Property InputUnit() As CInputUnit
            Get
                Return myInputUnit
            End Get
            Set(ByVal value As CInputUnit)
                myInputUnit = value
            End Set
        End Property

        ''' <summary>
        ''' 排紙ユニット
        ''' </summary>
        Public Property OutputUnit() As COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set(ByVal value As COutputUnit)
                myOutputUnit = value
            End Set
        End Property

        ''' <summary>
        ''' KMRDS
        ''' </summary>
        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal value As String)
                myKmrds = value
            End Set
        End Property

        ''' <summary>
        ''' 外部コピー管理機器
        ''' </summary>
        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal value As String)
                myExternalTrackManagementDevice = value
            End Set
        End Property

        ''' <summary>
        ''' キーカウンタ
        ''' </summary>
        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal value As String)
                myKeyCounter = value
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
        Public Function Copy() As CLoadingOption

            Dim objInfo As New CLoadingOption
            With objInfo
                ' Calling Copy on each child, rather than assigning the reference, keeps the copy
                ' independent. Without it, editing the copy's Hdd.Capacity would also change the
                ' original's, because both would point at the same CHdd.
                .Hdd = Me.Hdd.Copy()
                .Memory = Me.Memory.Copy()
                .Duplex = Me.Duplex.Copy()
                .Adf = Me.Adf.Copy()
                .InputUnit = Me.InputUnit.Copy()
                .OutputUnit = Me.OutputUnit.Copy()
                ' Strings need no Copy call because they are immutable.
                .Kmrds = Me.Kmrds
                .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
                .KeyCounter = Me.KeyCounter
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトと値が等しいかどうかを判定します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>値が等しい場合、Trueを返します.</returns>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            ' Me.Hdd.Equals(.Hdd) binds to the child's typed Equals rather than Object.Equals, so
            ' for children such as CHdd and CMemory equality is by field value, not by reference.
            ' If the argument is Nothing, reading .Hdd throws NullReferenceException before any
            ' check runs.
            With objInfo
                If Not Me.Hdd.Equals(.Hdd) Then Return False
                If Not Me.Memory.Equals(.Memory) Then Return False
                If Not Me.Duplex.Equals(.Duplex) Then Return False
                If Not Me.Adf.Equals(.Adf) Then Return False
                If Not Me.InputUnit.Equals(.InputUnit) Then Return False
                If Not Me.OutputUnit.Equals(.OutputUnit) Then Return False
                ' The string fields are compared ordinally and case-sensitively after the six
                ' children, so a mismatch in a child returns before they are read.
                If Not Me.Kmrds.Equals(.Kmrds) Then Return False
                If Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then Return False
                If Not Me.KeyCounter.Equals(.KeyCounter) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
