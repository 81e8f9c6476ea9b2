' Holds the weekly timer settings: an enable flag kept as text, a timer setting collection and
' three parameter objects. The constructor creates every object member and stores "False" in the
' flag, so Copy and Equals can call into each member without checks. Copy assigns the flag and
' clones the four objects; Equals compares the five members in order and stops at the first
' difference. IsEnable is a Boolean view over the same flag field and is excluded from XML, so the
' flag serializes once, through Enable.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent


    ''' <summary>
    ''' Weekly Timer用データクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CWeeklyTimer

#Region "Declarations"


        ''' <summary>
        ''' This is shared by Enable, which reads and writes the raw text, and IsEnable, which
        ''' converts it to and from Boolean.
        ''' </summary>
        Private myEnable As String


        Private myWeeklyTimerSettingList As Parameter.CWeeklyTimerSettingCollection

        Private myLunchTime As Parameter.CLunchTime

        Private myOverTime As Parameter.COverTime


        Private myPermission As Parameter.CPermission


#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' Weekly Time Setに関する設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Weekly Timer Setの設定
        ''' </summary>
        Public Property WeeklyTimerSettingList() As Parameter.CWeeklyTimerSettingCollection
            Get
                Return myWeeklyTimerSettingList
            End Get
            Set(ByVal value As Parameter.CWeeklyTimerSettingCollection)
                myWeeklyTimerSettingList = value
            End Set
        End Property

        ''' <summary>
        ''' Lunch Timeの設定
        ''' </summary>
        Public Property LunchTime() As Parameter.CLunchTime
            Get
                Return myLunchTime
            End Get
            Set(ByVal value As Parameter.CLunchTime)
                myLunchTime = value
            End Set
        End Property

        ''' <summary>
        ''' Over Timeの設定
        ''' </summary>
        Public Property OverTime() As Parameter.COverTime
            Get
                Return myOverTime
            End Get
            Set(ByVal value As Parameter.COverTime)
                myOverTime = value
            End Set
        End Property

        ''' <summary>
        ''' Permission
        ''' </summary>
        Public Property Permission() As Parameter.CPermission
            Get
                Return myPermission
            End Get
            Set(ByVal value As Parameter.CPermission)
                myPermission = value
            End Set
        End Property

#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The Boolean False is stored as the text "False".
            myEnable = False
            myWeeklyTimerSettingList = New Parameter.CWeeklyTimerSettingCollection
            myLunchTime = New Parameter.CLunchTime
            myOverTime = New Parameter.COverTime
            myPermission = New Parameter.CPermission
        End Sub

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CWeeklyTimer
            ' 戻り値を宣言 
            Dim objCopy As New CWeeklyTimer

            With objCopy
                .Enable = Me.Enable
                ' Each object member is cloned through its own Copy, so the copy holds separate
                ' objects.
                .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy
                .LunchTime = Me.LunchTime.Copy
                .OverTime = Me.OverTime.Copy
                .Permission = Me.Permission.Copy
            End With

            '複製されたインスタンスを返す 
            Return objCopy
        End Function

        ''' <summary>
        ''' 指定された CWeeklyTimer が、現在の CWeeklyTimer と等しいかどうかを判断する 
        ''' </summary>
        ''' <param name="objInfo">現在インスタンスと比較するオブジェクト (CWeeklyTimer)</param>
        ''' <returns>Compareするメンバがすべて等しければ、true が返される</returns>
        Public Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            ' objInfo must not be Nothing, and every member on both sides must be set. Enable is
            ' compared ordinally, so "False" and "false" differ.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) = False Then Return False
                If Me.LunchTime.Equals(.LunchTime) = False Then Return False
                If Me.OverTime.Equals(.OverTime) = False Then Return False
                If Me.Permission.Equals(.Permission) = False Then Return False

            End With

            Return True

        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so the flag is not written twice.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType accepts "True" or "False" in any case, and numeric text. Other text, such
                ' as "", raises InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores "True" or "False", which Enable then returns and serializes.
                myEnable = value
            End Set
        End Property


#End Region

    End Class

End Namespace
