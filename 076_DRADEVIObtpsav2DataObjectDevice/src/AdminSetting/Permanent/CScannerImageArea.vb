' Stores scanner image area settings for XML: three string values plus a nested CAutoErase object.
' Copy and Equals both cover exactly these four members and pass the nested object through its own
' Copy and Equals, so a member added here must be added to both.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CScannerImageArea
#Region "メンバー"
        ''' <summary>
        ''' The string settings start empty, and this class does not check which values they hold.
        ''' </summary>
        Private myAutoOuterErase As String = ""
        Private myAutoErase As New CAutoErase
        Private myRepeatAdjust As String = ""
        Private myAdfOuterErase As String = ""
#End Region

#Region "プロパティ"
        Public Property AutoOuterErase() As String
            Set(ByVal value As String)
                myAutoOuterErase = value
            End Set
            Get
                Return myAutoOuterErase
            End Get
        End Property

        Public Property AutoErase() As CAutoErase
            Set(ByVal value As CAutoErase)
                myAutoErase = value
            End Set
            Get
                Return myAutoErase
            End Get
        End Property

        Public Property RepeatAdjust() As String
            Set(ByVal value As String)
                myRepeatAdjust = value
            End Set
            Get
                Return myRepeatAdjust
            End Get
        End Property

        Public Property AdfOuterErase() As String
            Set(ByVal value As String)
                myAdfOuterErase = value
            End Set
            Get
                Return myAdfOuterErase
            End Get
        End Property

#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        Public Function Copy() As CScannerImageArea
            Dim ret As New CScannerImageArea
            With ret
                .AutoOuterErase = AutoOuterErase
                ' Only AutoErase goes through a Copy call; the three strings are immutable and
                ' assigned as they are.
                .AutoErase = AutoErase.Copy
                .RepeatAdjust = RepeatAdjust
                .AdfOuterErase = AdfOuterErase
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            ' objInfo and the AutoErase on this side must not be Nothing, or
            ' NullReferenceException is thrown. Strings compare ordinally, so when this side holds
            ' "" and the other side holds Nothing, the result is False without an error.
            With objInfo
                If Not AutoOuterErase.Equals(.AutoOuterErase) Then
                    Return False
                End If
                If Not AutoErase.Equals(.AutoErase) Then
                    Return False
                End If
                If Not RepeatAdjust.Equals(.RepeatAdjust) Then
                    Return False
                End If
                If Not AdfOuterErase.Equals(.AdfOuterErase) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
