' Groups two counter lists, one by paper size and one by mode, into a single object that can be
' deep-copied and compared. Both lists are created with the instance, so Copy and Equals work on a
' new object with no setup. Either list can be replaced through its setter, and Copy and Equals
' both require each list to be non-Nothing.
Option Explicit On 

Namespace AdminInfo.Counter
    ''' <summary>
    '''詳細数値格納クラス
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

#Region "field"

        ''' <summary>用紙サイズ別カウンタ</summary>
        Private myBySizeCounterInfoList As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList

        ''' <summary>モード別カウンタ</summary>
        Private myModeCounterInfoList As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList

#End Region

#Region "Property"

        ''' <summary>用紙サイズ別カウンタ</summary>
        Public Property BySizeCounterInfoList() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
            Get
                ' The field is created empty with the instance, so a new object has a list ready
                ' to add to, copy and compare.
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
        End Property

        ''' <summary>モード別カウンタ</summary>
        Public Property ModeCounterInfoList() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>新しいインスタンスを生成します。</summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' オブジェクトのコピーを生成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CDetailCounterInfo
            ' Each list is assigned the result of its own Copy rather than the existing reference;
            ' for the by-size list that means a new list holding new entries.
            Dim wCopy As CDetailCounterInfo = New CDetailCounterInfo
            With wCopy
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With
            Return wCopy
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかどうかを決定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等しい場合はTrue, 等しくない場合はFalseを返す。</returns>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' objInfo must not be Nothing, since the With block reads its members directly. The
            ' by-size lists are compared first and the mode lists only if those match, so the
            ' first difference ends the check.
            With objInfo
                If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then
                    Return False
                ElseIf Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
