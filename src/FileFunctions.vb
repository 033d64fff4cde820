Module FileFunctions
    ''' <summary>
    ''' Returns a string in a format that can be used in excel or textstream files
    ''' </summary>
    Friend Function MakeDateTimeFilenameAppropriate(ByVal time As Date) As String
        Dim output_str As String

        ' The date separators and the time both follow the current culture. Only "/" is replaced
        ' here, so a culture using "." or "-" passes its separator through unchanged.
        output_str = time.ToShortDateString.Replace("/", "-") & "(" & time.ToLongTimeString & ")"
        ' Colons are not allowed in Windows file names, so the time "2:05:09 PM" ends up as
        ' "2.05.09PM".
        output_str = output_str.Replace(" ", Nothing).Replace(":", ".")
        Return output_str

    End Function

    ''' <summary>
    ''' Removes the extension (if there is one) from the input filename.  
    ''' </summary>
    ''' <param name="filename">The filename to remove the extension from</param>
    ''' <returns>The filename without its file extension</returns>
    Friend Function RemoveExtension(ByVal filename As String) As String
        Dim ext_start_i As Integer
        ' Only the last dot counts, so "report.v2.txt" gives "report.v2".
        ext_start_i = filename.LastIndexOf(".")
        If ext_start_i = -1 Then Return filename

        Return filename.Substring(0, ext_start_i)


    End Function

    ''' <summary>
    ''' Given either a filename or a directory name, gets the directory that it is listed in
    ''' </summary>
    ''' <param name="filename">The filename or directory to start at</param>
    ''' <returns>The directory this filename or directory is listed in</returns>
    Friend Function UpOneDirectory(ByVal filename As String) As String
        ' The path must contain a backslash, or Substring gets a length of -1 and throws. A
        ' trailing backslash gives the path minus that backslash, e.g. "C:\a\" gives "C:\a".
        Return filename.Substring(0, filename.LastIndexOf("\"))
    End Function

    ''' <summary>
    ''' Given a string holding a file path, gets the directory that contains the file
    ''' </summary>
    ''' <param name="filename">The string holding the path of the file</param>
    ''' <returns>The path of the directory the file is listed in</returns>
    Friend Function GetDirectoryfromFilename(ByVal filename As String) As String
        Return filename.Substring(0, filename.LastIndexOf("\"))
    End Function

    ''' <summary>
    ''' Given a string holding a file path or directory path, return the name of the last file or directory
    ''' </summary>
    ''' <param name="path">The path string of the file or directory</param>
    ''' <returns>The name of the file or last directory</returns>
    Friend Function GetFileOrDirectoryNameFromPath(ByVal path As String) As String
        ' An empty string also compares equal to Nothing here, so it returns Nothing too.
        If path <> Nothing Then
            ' With no backslash, LastIndexOf gives -1 and the whole string is returned.
            Return path.Substring(path.LastIndexOf("\") + 1)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Sets the file at the given path to be Read-Only
    ''' </summary>
    ''' <param name="file">The path to the file</param>
    ''' <param name="ReadOnly_Setting">The setting to use: True or False</param>
    Friend Sub SetFileReadOnly(ByVal file As String, ByVal ReadOnly_Setting As Boolean)
        ' The file must exist; setting IsReadOnly on a missing file throws.
        My.Computer.FileSystem.GetFileInfo(file).IsReadOnly = ReadOnly_Setting
    End Sub

    ''' <summary>
    ''' Copies the files in the given source directory to the given destination directory
    ''' </summary>
    ''' <param name="SourceDirectory">The path of the directory to copy the files from</param>
    ''' <param name="DestinationDirectory">The path of the directory to copy the files to</param>
    Friend Sub CopyFilestoDirectory(ByVal SourceDirectory As String, ByVal DestinationDirectory As String)
        ' The first failed copy ends the loop and its error reaches the caller. Files already
        ' copied stay. File.Copy does not overwrite, so an existing destination file counts as a
        ' failure.
        ' Only files directly in the folder are copied; subfolders are not.
        Dim files() As String = IO.Directory.GetFiles(SourceDirectory)

        For i As Integer = 0 To UBound(files)
            System.IO.File.Copy(files(i), DestinationDirectory & "\" & files(i).Substring(files(i).LastIndexOf("\") + 1))
        Next
    End Sub

    ''' <summary>
    ''' Creates or overwrites a text-file at the given file location, creating its directory if needed
    ''' </summary>
    ''' <param name="filename">The path of the file to create or overwrite</param>
    ''' <returns>The text output stream which can be written to</returns>
    Friend Function CreateOrOverwriteTextFile(ByVal filename As String)

        If IO.File.Exists(filename) Then
            ' The read-only flag is cleared first because File.Delete fails on a read-only file.
            SetFileReadOnly(filename, False)
            IO.File.Delete(filename)
        Else
            ' The folder is only checked when the file is absent, since an existing file implies
            ' an existing folder.
            If Not (IO.Directory.Exists(GetDirectoryfromFilename(filename))) Then
                System.IO.Directory.CreateDirectory(GetDirectoryfromFilename(filename))
            End If

        End If
        ' The caller owns the returned writer and must close it, or the text may not be flushed to
        ' disk.
        Return System.IO.File.CreateText(filename)
    End Function

    ''' <summary>
    ''' Given a string holding a filename, removes any illegal characters that cannot be used for filename
    ''' </summary>
    ''' <param name="filename">The illegal filename</param>
    ''' <returns>A filename with the illegal characters removed</returns>
    Friend Function RemoveIllegalCharsfromFilename(ByVal filename As String)
        ' The backslash is stripped too, so pass only the name part, never a full path.
        Dim illegal_chars As String() = {"<", ">", ":", """", "/", "\", "|", "?", "*"}
        Dim i As Integer

        For i = 0 To UBound(illegal_chars)
            filename = filename.Replace(illegal_chars(i), Nothing)
        Next
        Return filename

    End Function

    ''' <summary>
    ''' Removes the control characters from the string
    ''' </summary>
    Friend Function RemoveNonStringChars(ByVal str As String)
        ' Holds 33 characters: codes 0 to 31 in slots 0 to 31, and DEL (127) in slot 32.
        Dim badchar(32) As Char
        Dim i As Integer
        For i = 0 To 31
            badchar(i) = Chr(i)
        Next
        badchar(32) = Chr(127)

        Dim ch As Char
        For Each ch In badchar
            str = Replace(str, ch, "")
        Next

        Return str

    End Function

    ''' <summary>
    ''' Given a stringlist, adds together the values in a specified column
    ''' </summary>
    ''' <param name="StringList">The stringlist containing the values to be added</param>
    ''' <param name="Column">The number of the column to add together the values. The beginning column is 0.</param>
    Friend Function AddStringListColumn(ByVal StringList As List(Of String()), ByVal Column As Integer)
        Dim total As Decimal = 0

        ' An empty list gives 0. Each value is parsed with the current culture, so non-numeric
        ' text or a row shorter than Column throws.
        For i As Integer = 0 To StringList.LongCount - 1
            total += CDec(StringList(i)(Column))

        Next

        Return total

    End Function

End Module
