' Groups two counter lists, one of counts by paper size and one of counts by mode, into a single
' object that the XML serializer writes under the Counter namespace. Both lists are created along
' with the object, so a new instance holds two empty lists rather than Nothing. Copy and Equals
' hand off to the lists' own Copy and Equals, taking the size list first and then the mode list.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    ''' <summary>
    ''' カウンタ情報
    ''' </summary>
    ''' <remarks>external用</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Counter")> _
Public Class CDetailCounterInfo

#Region "定義部"
        ''' <summary>サイズ別印刷部数情報</summary>
        Private myBySizeCounterInfoList As New Parameter.CBySizeCounterInfoList
        ''' <summary>モード別印刷枚数情報</summary>
        Private myModeCounterInfoList As New Parameter.CModeCounterInfoList
#End Region

#Region "プロパティ"
        ''' <summary>サイズ別印刷部数情報</summary>
        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal _Value As Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = _Value
            End Set
        End Property

        ''' <summary>モード別印刷枚数情報</summary>
        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As Parameter.CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        Public Function Copy() As CDetailCounterInfo
            Dim objNewInfo As New CDetailCounterInfo
            With objNewInfo
                ' Each list's own Copy supplies the new list; for CBySizeCounterInfoList that
                ' means new entry objects as well, so edits to the copy's entries stay out of this
                ' object.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With
            Return objNewInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価、False：不等価</returns>
        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean

            ' objInfo must not be Nothing. If its size list is Nothing,
            ' CBySizeCounterInfoList.Equals returns False for that case rather than throwing.
            With objInfo
                ' BySizeCounterInfoList
                If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then
                    Return False
                End If
                ' ModeCounterInfoList
                If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then
                    Return False
                End If
            End With
            ' Reached only when both lists matched.
            Return True
        End Function
    End Class
End Namespace
