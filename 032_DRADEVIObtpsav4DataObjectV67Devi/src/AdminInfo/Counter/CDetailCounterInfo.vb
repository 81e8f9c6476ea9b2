' Groups two counter lists, one by size and one by mode, into a single object. The constructor
' creates both lists. Copy and Equals hand each list to that list's own Copy and Equals, so their
' depth and rules come from the list types.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    <System.xml.serialization.xmltype(namespace:="DataObjectV67.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo
#Region "変数定義"
        ''' <summary>
        ''' Backing fields for BySizeCounterInfoList and ModeCounterInfoList, declared here and
        ''' exposed by the properties at the end of the class.
        ''' </summary>
        Private myBySizeCounterInfoList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
        Private myModeCounterInfoList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList

#End Region


#Region "コンストラクタ"
        ''' <summary>
        ''' Both lists exist from construction, so Copy and Equals can call into them straight away.
        ''' </summary>
        Public Sub New()
            Me.myBySizeCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList()
            Me.myModeCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList()
        End Sub

#End Region

#Region "Copy"
        Public Function Copy() As CDetailCounterInfo
            Dim objResult As New CDetailCounterInfo()

            With objResult
                ' Copy is called on this instance's lists, so either list set to Nothing through
                ' its setter throws NullReferenceException here.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With

            Return (objResult)
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Checks the BySize list first, then the Mode list, and returns False for the first list
        ''' that differs. A Nothing argument throws when its lists are read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            With objInfo
                If (Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False) Then Return (False)
                If (Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False) Then Return (False)
            End With
            Return (True)
        End Function
#End Region

        ''' <summary>
        ''' The setter accepts any list, including Nothing, and replaces the one the constructor
        ''' made.
        ''' </summary>
        Public Property BySizeCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
        End Property

        Public Property ModeCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property

    End Class
End Namespace
