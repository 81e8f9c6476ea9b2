' Holds reference-licence settings as text for XML serialization: whether licences are taken by
' level or by group, the group number and the permitted level. The constructor and SetDefault
' write the same three constant defaults, "Level", "1" and "0". Copy clones the values one by one.
' Equals compares the three in order and returns False at the first mismatch.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CReferLicence

        ''' <summary>
        ''' ReferLicence
        ''' </summary>
        Private myUseReferLicence As String
        Public Property UseReferLicence() As String
            Get
                Return myUseReferLicence
            End Get
            Set(ByVal Value As String)
                myUseReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' ReferGroup
        ''' </summary>
        Private myReferGroupNo As String
        Public Property ReferGroupNo() As String
            Get
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                myReferGroupNo = Value
            End Set
        End Property

        ''' <summary>
        ''' ComReferPossibleLevel
        ''' </summary>
        Private myReferPossibleLevel As String
        Public Property ReferPossibleLevel() As String
            Get
                Return myReferPossibleLevel
            End Get
            Set(ByVal Value As String)
                myReferPossibleLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' These are the values for UseReferLicence; Level is the one the constructor and
        ''' SetDefault write.
        ''' </summary>
        Public Const ComUseReferLicenceLevel As String = "Level"
        Public Const ComUseReferLicenceGroup As String = "Group"
        ''' <summary>
        ''' The defaults are kept as text, group "1" and level "0"; nothing in this class parses
        ''' them as numbers.
        ''' </summary>
        Public Const ComReferGroupNoDef As String = "1"
        Public Const ComReferPossibleLevelDef As String = "0"

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()
            ' This starts from the same state SetDefault restores, so a new instance and a reset
            ' one compare equal in Equals.
            myUseReferLicence = ComUseReferLicenceLevel
            myReferGroupNo = ComReferGroupNoDef
            myReferPossibleLevel = ComReferPossibleLevelDef
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CReferLicence
            ' Every member is a string, so the copy shares no changeable state with this instance.
            Dim obj As New CReferLicence
            With obj
                .UseReferLicence = UseReferLicence
                .ReferGroupNo = ReferGroupNo
                .ReferPossibleLevel = ReferPossibleLevel
            End With
            Copy = obj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>一致ならTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CReferLicence) As Boolean
            ' objInfo and every property of this instance must be non-Nothing, since each check
            ' calls Equals on this side's value. The comparison is ordinal and case-sensitive.
            With objInfo
                If Not UseReferLicence.Equals(.UseReferLicence) Then
                    Return False
                End If
                If Not ReferGroupNo.Equals(.ReferGroupNo) Then
                    Return False
                End If
                If Not ReferPossibleLevel.Equals(.ReferPossibleLevel) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub SetDefault()
            ' This resets the values in place without replacing the object, so code holding a
            ' reference to it sees the defaults.
            myUseReferLicence = ComUseReferLicenceLevel
            myReferGroupNo = ComReferGroupNoDef
            myReferPossibleLevel = ComReferPossibleLevelDef
        End Sub

    #Region "中間情報"

    #End Region

    End Class
End Namespace
