' Wraps one registered file-stamp list, created in the constructor, and passes copying and
' comparison on to that list's own Copy and Equals.
Namespace AdminSetting.Permanent
    Public Class CFileListStamp
        Private myRegistFileStampList As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList

#Region "プロパティ"
        Public Property RegistFileStampList() As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList
            Get
                Return myRegistFileStampList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList)
                myRegistFileStampList = Value
            End Set
        End Property
#End Region
#Region "コンストラクタ"
        Public Sub New()
            MyBase.new()

            myRegistFileStampList = New DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CRegistFileStampList
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' The list the constructor created is replaced by the result of this list's Copy.
        ''' </summary>
        Public Function Copy() As CFileListStamp
            Dim ret As New CFileListStamp()

            ret.RegistFileStampList = Me.RegistFileStampList.Copy()

            Return ret
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since its list is read without a check. This is an overload
        ''' that sits beside Object.Equals, which stays reference-based.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            Dim target As CFileListStamp = objInfo
            If Not Me.RegistFileStampList.Equals(target.RegistFileStampList) Then Return False

            Return True
        End Function

#End Region

    End Class
End Namespace
