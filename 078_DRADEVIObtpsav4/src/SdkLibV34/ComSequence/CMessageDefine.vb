' Shared by the v4 SdkLibs: SdkLibV322 (107) SdkLibV40, SdkLibV401 and SdkLibV345 compile this file too, with SDKLIBV322, SDKLIBV40, SDKLIBV401 or SDKLIBV345 defined.
#If SDKLIBV322 Then
Namespace SdkLibV322.ComSequence
#ElseIf SDKLIBV40 Then
Namespace SdkLibV40.ComSequence
#ElseIf SDKLIBV401 Then
Namespace SdkLibV401.ComSequence
#ElseIf SDKLIBV345 Then
Namespace SdkLibV345.ComSequence
#Else
Namespace SdkLibV34.ComSequence
#End If

    ''' <summary>
    ''' Request bodies the sequences fill with String.Format.
    ''' </summary>
    Public Class CMessageDefine

        ''' <summary>
        ''' A public user box for a box address: {0} AuthKey, {1} LockKey, {2} box name, {3} its
        ''' description. The device numbers the box (Auto) and returns its BoxID.
        ''' </summary>
        Public Const CMessage_AppReqCreateUserBox3 As String = "<AppReqCreateUserBox>" & _
            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
            "<LockKey>{1}</LockKey>" & _
            "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" & _
            "<BoxInfo><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{2}</Name><SearchKey>Other</SearchKey><Description>{3}</Description></BoxInfo>" & _
            "</AppReqCreateUserBox>"

    End Class

    Public Class CDefinitionMessage

        Public Class CDefinitionForBox

            ''' <summary>
            ''' The description of a public box made for a box address.
            ''' </summary>
            Public Const CreatePublicBoxDescription As String = "Created for an address book entry"

        End Class

    End Class

End Namespace
