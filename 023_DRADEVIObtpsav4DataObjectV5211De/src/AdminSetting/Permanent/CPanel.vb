' Holds panel display settings as two nested objects, one for scan display and one for fax
' display. The constructor creates both. Copy replaces them with each object's own Copy. Equals
' compares scan first, then fax, and stops at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent


	''' <summary>
	''' パネルクラス
	''' </summary>
	Public Class CPanel

#Region "定数宣言"
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Sub New()
            ' Both displays exist from construction, so Copy and Equals can call into them;
            ' assigning Nothing to either property later makes both methods throw.
            Me.ScanDisplay = New CScanDisplay
            Me.FaxDisplay = New CFaxDisplay
        End Sub
#End Region

#Region " Generic Function/Sub "

        '-------------------------------------------------------
        ' Purpose:	コピーを作成する
        ' Inputs:	void
        ' Outputs:  オブジェクト
        '--------------------------------------------------------
        Public Function Copy() As CPanel
            ' The displays created by this constructor call are immediately replaced by the
            ' source's copies.
            Dim objInfo As New CPanel
            With objInfo
                .ScanDisplay = Me.ScanDisplay.Copy
                .FaxDisplay = Me.FaxDisplay.Copy
            End With
            Return objInfo
        End Function
        '-------------------------------------------------------
        ' Purpose:	比較
        ' Inputs:	比較対象のオブジェクト
        ' Outputs:  結果
        '--------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
            ' Throws NullReferenceException if objInfo is Nothing. ScanDisplay is checked first,
            ' so FaxDisplay is never compared when the scan settings already differ.
            With objInfo
                If Not Me.ScanDisplay.Equals(.ScanDisplay) Then Return False
                If Not Me.FaxDisplay.Equals(.FaxDisplay) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "プロパティ"
        Public Property ScanDisplay() As CScanDisplay
            Set(ByVal Value As CScanDisplay)
                myScanDisplay = Value
            End Set
            Get
                Return myScanDisplay
            End Get
        End Property
        Private myScanDisplay As CScanDisplay

        Public Property FaxDisplay() As CFaxDisplay
            Set(ByVal value As CFaxDisplay)
                myFaxDisplay = value
            End Set
            Get
                Return myFaxDisplay
            End Get
        End Property
        Private myFaxDisplay As CFaxDisplay
#End Region

    End Class
End Namespace
