Namespace My

    ' Mono (MONO_IOMAP=all) maps the program's Windows paths, C:\Zalvanix\... to C:/Zalvanix/...
    ' under the working directory, when a file is opened, copied or deleted, but not when a relative
    ' path is only checked: My.Computer.FileSystem maps that check. Folders are left as Mono makes
    ' them, for a mapped C:\Zalvanix\Rcp_X would stand beside RCP_X, where the month files are.
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As New SystemPlikow
    End Class

    Friend Class SystemPlikow

        Public ReadOnly Property CurrentDirectory As String
            Get
                Return IO.Directory.GetCurrentDirectory()
            End Get
        End Property

        Public Function FileExists(ByVal Plik As String) As Boolean
            Return IO.File.Exists(Plik.Replace("\"c, "/"c))
        End Function

        Public Function DirectoryExists(ByVal Katalog As String) As Boolean
            Return IO.Directory.Exists(Katalog)
        End Function

        Public Sub CreateDirectory(ByVal Katalog As String)
            IO.Directory.CreateDirectory(Katalog)
        End Sub

    End Class

End Namespace
