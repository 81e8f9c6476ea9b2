Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Namespace AdminSetting

	''' <summary>
	''' ファックス情報　情報の格納クラス
	''' </summary>
	Public Class CDeviceFaxSetting

        Private myDisplaySetting As CFaxDisplaySetting
        ''' <summary>
        ''' The four lines are separate fields rather than a list, so each line is copied and
        ''' compared on its own.
        ''' </summary>
        Private myLine1 As CFaxLineSetting
        Private myLine2 As CFaxLineSetting
        Private myLine3 As CFaxLineSetting
        Private myLine4 As CFaxLineSetting

        Public Property DisplaySetting() As CFaxDisplaySetting
            Set(ByVal Value As CFaxDisplaySetting)
                myDisplaySetting = Value
            End Set
            Get
                Return myDisplaySetting
            End Get
        End Property

        Public Property Line1() As CFaxLineSetting
            Set(ByVal Value As CFaxLineSetting)
                myLine1 = Value
            End Set
            Get
                Return myLine1
            End Get
        End Property

		Public Property Line2() As CFaxLineSetting
			Set(ByVal Value As CFaxLineSetting)
                myLine2 = Value
			End Set
			Get
				Return myLine2
			End Get
		End Property

        Public Property Line3() As CFaxLineSetting
            Set(ByVal Value As CFaxLineSetting)
                myLine3 = Value
            End Set
            Get
                Return myLine3
            End Get
        End Property

        Public Property Line4() As CFaxLineSetting
            Set(ByVal Value As CFaxLineSetting)
                myLine4 = Value
            End Set
            Get
                Return myLine4
            End Get
        End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		Public Sub New()
            ' Creating all five parts lets a new instance be copied or compared at once.
            myDisplaySetting = New CFaxDisplaySetting
            myLine1 = New CFaxLineSetting
            myLine2 = New CFaxLineSetting
            myLine3 = New CFaxLineSetting
            myLine4 = New CFaxLineSetting
		End Sub

        Public Function Copy() As CDeviceFaxSetting

            Dim objInfo As CDeviceFaxSetting
            objInfo = New CDeviceFaxSetting

            With objInfo
                .DisplaySetting = DisplaySetting.Copy
                .Line1 = Line1.Copy
                .Line2 = Line2.Copy
                .Line3 = Line3.Copy
                .Line4 = Line4.Copy
            End With

            ' Setting the function name supplies the return value, as Return objInfo would.
            Copy = objInfo
        End Function

        Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean

            With objInfo
                If (DisplaySetting.Equals(.DisplaySetting) = False) Then Return False
                If (Line1.Equals(.Line1) = False) Then Return False
                If (Line2.Equals(.Line2) = False) Then Return False
                If (Line3.Equals(.Line3) = False) Then Return False
                ' Lines are compared by slot, so identical settings held under Line1 and Line2 in
                ' swapped order make the records unequal.
                If (Line4.Equals(.Line4) = False) Then Return False
            End With

            Return True
        End Function


    End Class


End Namespace
