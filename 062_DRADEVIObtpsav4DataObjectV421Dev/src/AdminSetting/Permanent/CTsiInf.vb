Namespace AdminSetting.Permanent
    '''<summary>
    ''' Tsi(ForwardInf) Settings.
    '''</summary>
    '''<remarks>
    ''' ver1.92 TSI項目追加に伴う変更
    '''</remarks>
    Public Class CTsiInf
#Region "Member Variables - Read/Write Property"
        ''' <summary>
        ''' A new instance starts disabled ("False") with NotExistSpecifiedBox set to "Print",
        ''' whereas CTsi starts that field empty.
        ''' </summary>
        Private myEnable As String = "False"
        Private myNotExistSpecifiedBox As String = "Print"
        Private myTsiSetting As New Parameter.CTsiSetting()
#End Region

#Region " New "
        '''<summary>
        ''' Constructor
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Sub New()
        End Sub
#End Region

#Region " Property "
        '''<summary>
        ''' Tsi Enable
        '''</summary>
        '''<remarks>
        ''' </remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        '''<summary>
        ''' Not Exist Specified Box
        '''</summary>
        '''<remarks>
        ''' Not Exist Specified Box Setting.
        '''</remarks>
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property

        '''<summary>
        ''' Tsi Setting.
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Property SetTsiInf() As Parameter.CTsiSetting
            Get
                Return myTsiSetting
            End Get
            Set(ByVal value As Parameter.CTsiSetting)
                myTsiSetting = value
            End Set
        End Property

#End Region

#Region " Method "
        '''<summary>
        ''' Make the copy of itself.
        '''</summary>
        '''<remarks>
        ''' Make the copy of itself.
        '''</remarks>
        Public Function Copy() As CTsiInf
            Dim cloneObjInfo As New CTsiInf()
            With cloneObjInfo
                .Enable() = Me.Enable()
                .NotExistSpecifiedBox() = Me.NotExistSpecifiedBox()
                ' The setting is taken through its Copy, so the clone holds its own instance.
                .SetTsiInf() = Me.SetTsiInf().Copy()
            End With

            Return cloneObjInfo
        End Function

        '''<summary>
        ''' Checks equality of values
        '''</summary>
        '''<remarks>
        ''' Checks equality of values of two instances
        '''</remarks>
        Public Function Equals(ByVal objInfo As CTsiInf) As Boolean
            ' Overloads Object.Equals. objInfo and both string fields must not be Nothing, or
            ' NullReferenceException is thrown. Strings compare ordinally and case-sensitively.
            Dim tmpObjInfo As CTsiInf

            tmpObjInfo = objInfo
            If False = Me.Enable().Equals(tmpObjInfo.Enable()) Then Return False
            If False = Me.NotExistSpecifiedBox().Equals(tmpObjInfo.NotExistSpecifiedBox()) Then Return False
            If False = Me.SetTsiInf().Equals(tmpObjInfo.SetTsiInf()) Then Return False
            tmpObjInfo = Nothing

            Return True
        End Function

#End Region
    End Class
End Namespace
