Option Explicit On 
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
''' <summary>
''' 営業日設定の結果クラスを表します。
''' </summary>
''' <remarks></remarks>
Public Class CWorkingDaySetting

#Region "コンストラクタ"

    ''' <summary> コンストラクタ処理 </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Year and Month start as empty strings rather than Nothing, so Equals on two new
        ' instances returns True instead of throwing.
        myYear = String.Empty
        myMonth = String.Empty
        myWorkingDaySettingList = New Parameter.CWorkingDaySettingCollection
    End Sub

#End Region

#Region "プロパティ変数"

    ''' <summary> 年の設定 </summary>
    ''' <remarks></remarks>
    Private myYear As String
    ''' <summary> 月の設定 </summary>
    ''' <remarks></remarks>
    Private myMonth As String
    ''' <summary> 営業日設定 </summary>
    ''' <remarks></remarks>
    Private myWorkingDaySettingList As Parameter.CWorkingDaySettingCollection

#End Region

#Region "プロパティ"

	''' <summary>
	''' 年の設定を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
	''' <remarks></remarks>
	Public Property Year() As String
		Get
			Return Me.myYear
		End Get
		Set(ByVal Value As String)
			Me.myYear = Value
		End Set
	End Property

	''' <summary>
	''' 月の設定を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
	''' <remarks></remarks>
	Public Property Month() As String
		Get
			Return Me.myMonth
		End Get
		Set(ByVal Value As String)
			Me.myMonth = Value
		End Set
	End Property

	''' <summary>
	''' 営業日設定を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
	''' <remarks></remarks>
	Public Property WorkingDaySettingList() As Parameter.CWorkingDaySettingCollection
		Get
			Return Me.myWorkingDaySettingList
		End Get
		Set(ByVal Value As Parameter.CWorkingDaySettingCollection)
			Me.myWorkingDaySettingList = Value
		End Set
    End Property

#End Region

#Region "Public Function"

    ''' <summary>
    '''   インスタンスの複製を作成します。
    ''' </summary>
    ''' <returns> インスタンスの複製 </returns>
    ''' <remarks></remarks>
    Public Function Copy() As CWorkingDaySetting

        Dim objNew As New CWorkingDaySetting
        With objNew
            ' Year and Month are text, and Equals compares them exactly: "4" and "04" differ.
            .Year = Me.Year
            .Month = Me.Month
            ' The list is taken through its collection Copy. Assigning it directly would leave
            ' both instances sharing one list.
            .WorkingDaySettingList = Me.WorkingDaySettingList.Copy
        End With

        Return objNew

    End Function

    ''' <summary>
    '''   同じ値を保持しているか評価します。 
    ''' </summary>
    ''' <param name="objInfo"> 評価対象のインスタンス </param>
    ''' <returns>
    '''   true : 同じ値を保持している 
    '''   false: 保持している値が異なる
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean

        ' A Nothing argument throws NullReferenceException. Comparison stops at the first
        ' mismatch.
        With objInfo
            If Me.Year.Equals(.Year) = False Then
                Return False
            End If
            If Me.Month.Equals(.Month) = False Then
                Return False
            End If
            If Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) = False Then
                Return False
            End If
        End With

        Return True

    End Function

#End Region

End Class
End Namespace
