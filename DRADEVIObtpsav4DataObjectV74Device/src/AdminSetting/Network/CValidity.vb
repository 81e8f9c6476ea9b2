' Holds a validity period as a start time, an end time and a period string, with the two times
' kept as Device.Common.CCommonTime objects. Copy copies the times through CCommonTime.Copy and
' shares the period string. The typed Equals compares start, end and period in that order. The
' period string is not linked to the two times here: nothing derives one from the others or checks
' start against end.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

        ''' <summary>
        ''' 有効期限
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
        Public Class CValidity
            ''' <summary>開始日時</summary>
            Private myStartDateTime As New Device.Common.CCommonTime
            ''' <summary>終了日時</summary>
            Private myEndDateTime As New Device.Common.CCommonTime
            ''' <summary>期間</summary>
            Private myPeriod As String = ""
            ''' <summary>
            ''' 開始日時を取得または設定します
            ''' </summary>
            ''' <value>CCommonTimeオブジェクト</value>
            ''' <returns>開始日時</returns>
            ''' <remarks></remarks>
            Public Property StartDateTime() As Device.Common.CCommonTime
                Get
                    ' Returns the held object itself, so changes made through it alter this
                    ' CValidity.
                    Return myStartDateTime
                End Get
                Set(ByVal Value As Device.Common.CCommonTime)
                    ' Stores the reference. A Nothing kept here makes Copy and Equals raise
                    ' NullReferenceException when they call into it.
                    myStartDateTime = Value
                End Set
            End Property
            ''' <summary>
            ''' 終了日時を取得または設定します
            ''' </summary>
            ''' <value>CCommonTimeオブジェクト</value>
            ''' <returns>終了日時</returns>
            ''' <remarks></remarks>
            Public Property EndDateTime() As Device.Common.CCommonTime
                Get
                    Return myEndDateTime
                End Get
                Set(ByVal Value As Device.Common.CCommonTime)
                    myEndDateTime = Value
                End Set
            End Property
            ''' <summary>
            ''' 期間を取得または設定します
            ''' </summary>
            ''' <value>期間</value>
            ''' <returns>期間</returns>
            ''' <remarks></remarks>
            Public Property Period() As String
                Get
                    Return myPeriod
                End Get
                Set(ByVal Value As String)
                    myPeriod = Value
                End Set
            End Property

            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function Copy() As CValidity
                ' CValidity declares no constructor, so Visual Basic supplies a public
                ' parameterless one, which both XmlSerializer and this line use. The initializers
                ' give it two new CCommonTime objects and an empty period.
                Dim dstValidity As New CValidity
                With dstValidity
                    ' The times go through CCommonTime.Copy instead of assigning the references
                    ' held here.
                    .StartDateTime = Me.StartDateTime.Copy
                    .EndDateTime = Me.EndDateTime.Copy
                    .Period = Me.Period
                End With
                Return dstValidity
            End Function

            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CValidity) As Boolean
                ' Binds only for an argument typed CValidity; a Nothing argument raises
                ' NullReferenceException on the first member read.
                With objInfo
                    If Me.StartDateTime.Equals(.StartDateTime) = False Then Return (False)
                    If Me.EndDateTime.Equals(.EndDateTime) = False Then Return (False)
                    ' The period comparison is ordinal and case-sensitive; two empty periods pass.
                    If Me.Period.Equals(.Period) = False Then Return (False)
                End With
                Return (True)
            End Function
        End Class

End Namespace
