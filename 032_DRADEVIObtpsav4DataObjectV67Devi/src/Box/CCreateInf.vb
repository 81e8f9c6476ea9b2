' Records who owns a box, who created it and when, with the time held as a CCommonTime. Copy and
' Equals walk all three members, recursing into the time object. CBoxInfo embeds one instance and
' copies and compares it through these methods.
Imports System
Imports System.Xml.Serialization

Namespace Box
    <XmlType(Namespace:="DataObjectV67.Device.Box")>
    Public Class CCreateInf

#Region "フィールド"

        ''' <summary>
        ''' Owner name. CUserBoxList.ItemByOwner filters on it, and CBoxInfo.GetPackageDataRecord
        ''' writes it as the second column.
        ''' </summary>
        Private myUserName As String
        Private myCreatorName As String
        Private myTime As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CCommonTime
#End Region

#Region "プロパティ"

        ''' <summary>
        ''' ボックスオーナユーザー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property

        ''' <summary>
        ''' ボックス作成者名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal value As String)
                myCreatorName = value
            End Set
        End Property

        ''' <summary>
        ''' 作成時刻プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Time() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CCommonTime)
                myTime = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myUserName = ""
            Me.myCreatorName = ""
            ' Created here so that Copy and Equals can call into Time without a check. Assigning
            ' Nothing to Time removes that guarantee.
            Me.myTime = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CCommonTime()
        End Sub

        Public Function Copy() As CCreateInf
            Dim obj As New CCreateInf
            With obj
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                ' Copied through CCommonTime.Copy, so the two instances do not share a time
                ' object.
                .Time = Me.Time.Copy
            End With

            Return obj
        End Function

#End Region


#Region "Equals関数"

        ''' <summary>
        ''' 等価比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
            Dim objData As CCreateInf

            ' あらかじめキャストをしてしまう
            objData = objInfo

            ' Returns False at the first difference. Names compare ordinally and case-sensitively,
            ' and the time comparison is left to CCommonTime's Equals. objInfo must be
            ' non-Nothing.
            If Not Me.UserName.Equals(objData.UserName) Then Return False
            If Not Me.CreatorName.Equals(objData.CreatorName) Then Return False
            If Not Me.Time.Equals(objData.Time) Then Return False
            objData = Nothing
            Return True
        End Function

#End Region


    End Class

End Namespace
