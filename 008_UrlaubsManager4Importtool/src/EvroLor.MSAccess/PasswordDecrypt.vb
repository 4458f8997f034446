Namespace Global.EvroLor.MSAccess

    ''' <summary>
    ''' Reads the passwords of the users of an old (UM3) export. Their stored form is not known here,
    ''' so none is decoded: the import catches the refusal and takes the user over without a
    ''' password, which an administrator then sets in the main program.
    ''' </summary>
    Public Class PasswordDecrypt

        Public Function DecryptPassword(ByVal password As String) As String
            Throw New NotSupportedException("The password format of the export is not known.")
        End Function

    End Class

End Namespace
