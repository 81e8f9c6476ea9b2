' Keeps the alert configuration for XML serialization: an Enable flag held as a string, the report
' address and report time strings, and a nested CReportItem. Copy creates a separate CAlert and
' duplicates the report item with its own Copy. The typed Equals overload checks each of the four
' members in turn and stops at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CAlert

#Region "Fields"
        ''' <summary>
        ''' The default is "False" as text. No Boolean conversion happens here, so "False" and
        ''' "false" are distinct to Equals.
        ''' </summary>
        Private myEnable As String = "False"
        Private myReportAddress As String = ""
        Private myReportTime As String = ""
        ''' <summary>
        ''' Created eagerly, so Copy and Equals can call into it on a new instance.
        ''' </summary>
        Private myReportItem As New Parameter.CReportItem
#End Region

#Region "Properties"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        'v5.3 START
        Public Property ReportAddress() As String
            Get
                Return myReportAddress
            End Get
            Set(ByVal value As String)
                myReportAddress = value
            End Set
        End Property

        Public Property ReportTime() As String
            Get
                Return myReportTime
            End Get
            Set(ByVal value As String)
                myReportTime = value
            End Set
        End Property

        Public Property ReportItem() As Parameter.CReportItem
            Get
                Return myReportItem
            End Get
            Set(ByVal value As Parameter.CReportItem)
                myReportItem = value
            End Set
        End Property
        'v5.3 END
#End Region

#Region "Copy"
        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>Object</returns>
        Public Function Copy() As CAlert
            Dim cTarget As New CAlert
            With cTarget
                .Enable = Enable
                'v5.3 START
                .ReportAddress = ReportAddress
                .ReportTime = ReportTime
                ' Calls ReportItem.Copy, so ReportItem must not be Nothing at this point.
                .ReportItem = ReportItem.Copy
                'v5.3 END
            End With
            Return cTarget
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 内部の値が異なっている場合はNot Equal
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>True/False</returns>
        Public Overloads Function Equals(objInfo As CAlert) As Boolean
            ' This is a typed overload only, so Object.Equals(Object) keeps reference semantics.
            ' objInfo must not be Nothing.
            Dim cAlt As CAlert = objInfo

            ' The string comparisons are ordinal. The string members on this instance must be
            ' non-Nothing, because instance Equals is called on them.
            If Not Enable.Equals(cAlt.Enable) Then Return False
            'v5.3 START
            If Not ReportAddress.Equals(cAlt.ReportAddress) Then Return False
            If Not ReportTime.Equals(cAlt.ReportTime) Then Return False
            ' The nested report item decides its own equality through its Equals.
            If Not ReportItem.Equals(cAlt.ReportItem) Then Return False
            'v5.3 END

            cAlt = Nothing
            Return True
        End Function
#End Region

    End Class
End Namespace
