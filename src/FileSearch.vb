' Searches folders on one or more hosts for files that match name patterns, and reports each
' result through events instead of returning a list. Each public Search overload stores the
' patterns and exclusion lists in shared fields, clears the cancel flag and raises SearchStarted.
' It then runs the private per-host search for every host and folder pair, and raises SearchEnded
' in a Finally block. That search walks the tree recursively through LoopDirectories and
' LoopFiles. Application.DoEvents keeps the UI responsive during the walk, so CancelSearch can set
' the flag partway through.
Imports System.IO


Public Class FileSearch
    'delegates
    Public Delegate Sub FileFoundEventHandler(ByVal hostName As String, ByVal filePath As String, ByVal length As Long, ByVal lastModified As Date)
    Public Delegate Sub PathChangedEventHandler(ByVal filePath As String)
    Public Delegate Sub SearchStartedEventHandler()
    Public Delegate Sub SearchEndedEventHandler()
    Public Delegate Sub NetworkPathNotFoundEventHandler(ByVal hostName As String, ByVal folderPath As String)
    Public Delegate Sub UnauthorizedAccessEventHandler(ByVal hostName As String, ByVal path As String)
    Public Delegate Sub FileNotFoundEventHandler(ByVal hostName As String, ByVal filePath As String)
    Public Delegate Sub FolderNotFoundEventHandler(ByVal hostName As String, ByVal folderPath As String)
    Public Delegate Sub PathTooLongEventHandler(ByVal hostName As String, ByVal path As String)


    'events
    Public Event FileFound As FileFoundEventHandler
    Public Event PathChanged As PathChangedEventHandler
    Public Event SearchStarted As SearchStartedEventHandler
    Public Event SearchEnded As SearchEndedEventHandler
    Public Event NetworkPathNotFound As NetworkPathNotFoundEventHandler
    Public Event UnauthorizedAccess As UnauthorizedAccessEventHandler
    Public Event FileNotFound As FileNotFoundEventHandler
    Public Event FolderNotFound As FolderNotFoundEventHandler
    Public Event PathTooLong As PathTooLongEventHandler


    

    'private članske spremenljivke
    Private _cancel As Boolean
    ''' <summary>
    ''' The host being scanned, used by the nested loops both to raise events and to strip the UNC
    ''' prefix from paths.
    ''' </summary>
    Private _currentHostName As String
    Private _fileNames() As String
    Private _folderExcludes() As String
    Private _fileExcludes() As String
    ''' <summary>
    ''' These flags are True whenever an exclusion array was passed, even an empty one. They let the
    ''' loops skip the pattern checks entirely when no list was given.
    ''' </summary>
    Private _excludeFiles As Boolean
    Private _excludeFolders As Boolean

    Public Sub Search(ByVal HostNames() As String, ByVal FolderPaths() As String, ByVal FileNames() As String, Optional ByVal FolderExcludes() As String = Nothing, Optional ByVal FileExcludes() As String = Nothing)

        Dim hostName As String
        Dim folderPath As String

        _cancel = False
        _fileNames = FileNames
        _fileExcludes = FileExcludes
        _folderExcludes = FolderExcludes

        _excludeFiles = Not (_fileExcludes Is Nothing)
        _excludeFolders = Not (_folderExcludes Is Nothing)

        RaiseEvent SearchStarted()
        Try
            For Each hostName In HostNames
                ' Exit Sub inside the Try still runs the Finally block, so SearchEnded is raised
                ' after a cancel too.
                If _cancel Then Exit Sub
                For Each folderPath In FolderPaths
                    If _cancel Then Exit For
                    Search(hostName, folderPath)
                Next
            Next
        Finally
            RaiseEvent SearchEnded()
        End Try
    End Sub

    Public Sub Search(ByVal HostName As String, ByVal FolderPath As String, ByVal FileName As String, Optional ByVal FolderExcludes() As String = Nothing, Optional ByVal FileExcludes() As String = Nothing)
    
        ' The single name is wrapped in an array because LoopFiles always iterates over
        ' _fileNames.
        Dim filesArr() As String = {FileName}

        _cancel = False
        _fileNames = filesArr
        _fileExcludes = FileExcludes
        _folderExcludes = FolderExcludes
        _excludeFiles = Not (_fileExcludes Is Nothing)
        _excludeFolders = Not (_folderExcludes Is Nothing)

        RaiseEvent SearchStarted()
        Try
            Search(HostName, FolderPath)
        Finally
            RaiseEvent SearchEnded()
        End Try
    End Sub

    Public Sub Search(ByVal HostNames() As String, ByVal FolderPath As String, ByVal FileName As String, Optional ByVal FolderExcludes() As String = Nothing, Optional ByVal FileExcludes() As String = Nothing)
        Dim filesArr() As String = {FileName}
        Dim hostName As String

        _cancel = False
        _fileNames = filesArr
        _fileExcludes = FileExcludes
        _folderExcludes = FolderExcludes
        _excludeFiles = Not (_fileExcludes Is Nothing)
        _excludeFolders = Not (_folderExcludes Is Nothing)

        RaiseEvent SearchStarted()
        Try
            For Each hostName In HostNames
                If _cancel Then Exit Sub
                Search(hostName, FolderPath)
            Next
        Finally
            RaiseEvent SearchEnded()
        End Try
    End Sub

    Public Sub Search(ByVal HostName As String, ByVal FolderPath As String, ByVal FileNames() As String, Optional ByVal FolderExcludes() As String = Nothing, Optional ByVal FileExcludes() As String = Nothing)

        _cancel = False
        _fileNames = FileNames
        _fileExcludes = FileExcludes
        _folderExcludes = FolderExcludes
        _excludeFiles = Not (_fileExcludes Is Nothing)
        _excludeFolders = Not (_folderExcludes Is Nothing)


        RaiseEvent SearchStarted()
        Try
            Search(HostName, FolderPath)
        Finally
            RaiseEvent SearchEnded()
        End Try
    End Sub

    Private Sub Search(ByVal hostName As String, ByVal folderPath As String)
        _currentHostName = hostName
        Try

            ' Names are compared ignoring case. The local machine is searched through the path
            ' exactly as given, while any other host is reached through its UNC path.
            If String.Compare(My.Computer.Name, hostName, True) <> 0 Then
                ' This turns a drive letter into the admin share, for example "C:\Data" on host
                ' srv1 becomes "C$\Data" and then "\\srv1\C$\Data".
                If folderPath.Substring(1, 1) = ":" Then
                    folderPath = folderPath.Substring(0, 1) & "$" & folderPath.Substring(2)
                End If

                folderPath = "\\" & hostName & "\" & folderPath
            End If

            Me.LoopDirectories(folderPath)
        Catch ex As Exception
            ' An unreachable host (error 53) or a missing admin share (error 67) is told by its
            ' error code, in any system language. Every other error goes back to the caller.
            If ex.HResult = &H80070035 OrElse ex.HResult = &H80070043 Then
                RaiseEvent NetworkPathNotFound(hostName, folderPath)
            Else
                Throw
            End If
        End Try
    End Sub


    Public Sub CancelSearch()
        _cancel = True
    End Sub


    Private Sub LoopDirectories(ByVal folderPath As String, Optional ByVal loopCount As Integer = 0)
        If _cancel Then Exit Sub
        ' The trailing backslash lets the recursive call and the PathTooLong report simply append
        ' a child name.
        If Not folderPath.EndsWith("\") Then folderPath += "\"
        ' loopCount is 1 only on the first call for a root folder, because each recursive call
        ' passes the already incremented value.
        loopCount += 1
        
        Dim DI As DirectoryInfo
        Dim diSub As DirectoryInfo

        Try

            DI = New DirectoryInfo(folderPath)
            ' Reading LastAccessTime loads the folder's attributes, and an error in loading them is
            ' thrown here.
            Dim lat = DI.LastAccessTime

            ' Only the root folder's own files are scanned here. The files of every subfolder are
            ' scanned by its parent at the LoopFiles call in the loop below, so each folder is
            ' scanned once.
            If loopCount = 1 Then
                RaiseEvent PathChanged(DI.FullName)

                Me.LoopFiles(DI)
            End If

            ' If the folder cannot be listed, the outer Catch reports it and its whole subtree is
            ' skipped.
            For Each diSub In DI.GetDirectories
                Try
                    If _excludeFolders Then
                        ' Continue For skips both the file scan and the recursion, so an excluded
                        ' folder's entire subtree is left out.
                        If Me.ExcludeFolder(diSub.FullName) Then Continue For
                    End If
                    ' Reading FullName can throw PathTooLongException. That subfolder is then
                    ' reported by parent path plus name, and is skipped.
                    RaiseEvent PathChanged(diSub.FullName)
                Catch PathEx As PathTooLongException
                    ' For example, folderPath "\\srv1\C$\Data\" with child "Logs" is reported as
                    ' "C$\Data\Logs".
                    RaiseEvent PathTooLong(_currentHostName, folderPath.Replace("\\" & _currentHostName & "\", "") & diSub.Name)
                    Continue For
                End Try

                Me.LoopFiles(diSub)
                Me.LoopDirectories(folderPath & diSub.Name, loopCount)
            Next

            DI = Nothing

        Catch AccessEx As UnauthorizedAccessException
            ' Access and not-found errors are turned into events for this folder, and the caller's
            ' loop moves on to the next sibling.
            RaiseEvent UnauthorizedAccess(_currentHostName, folderPath.Replace("\\" & _currentHostName & "\", ""))
        Catch NotFoundEx As DirectoryNotFoundException
            RaiseEvent FolderNotFound(_currentHostName, folderPath.Replace("\\" & _currentHostName & "\", ""))
        Catch ex As Exception
            Throw
        Finally
            diSub = Nothing
        End Try
        ' Runs once per folder visited, which lets pending UI messages, including a cancel
        ' request, be handled between folders.
        Application.DoEvents()
    End Sub


    Private Sub LoopFiles(ByRef DI As DirectoryInfo)
        If _cancel Then Exit Sub
        Dim fileName As String
        Dim Files() As FileInfo
        Dim File As FileInfo
        Dim Counter As Integer


        Try
            ' Each pattern runs its own GetFiles call, so a file matching two patterns is reported
            ' twice.
            For Each fileName In _fileNames
                Try
                    Files = DI.GetFiles(fileName)

                    For Each File In Files
                        ' Counter is not reset between patterns, so it counts every file seen in
                        ' this folder.
                        Counter += 1
                        Try
                            If _excludeFiles Then
                                If Me.ExcludeFile(File.Name) Then Continue For
                            End If

                            RaiseEvent FileFound(_currentHostName, File.FullName.Replace("\\" & _currentHostName & "\", ""), File.Length, File.LastWriteTime)
                        Catch pathEx As PathTooLongException
                            ' The full name could not be built, so the file is shown as "???" plus
                            ' its extension under the folder path.
                            RaiseEvent PathTooLong(_currentHostName, DI.FullName.Replace("\\" & _currentHostName & "\", "") & "\???" & File.Extension)
                        End Try

                        ' Every 100th file lets the UI run and checks for cancel. Exit For only
                        ' leaves the file loop of the current pattern.
                        If Counter Mod 100 = 0 Then
                            Application.DoEvents()
                            If _cancel Then Exit For
                        End If
                    Next
                Catch AccessEx As UnauthorizedAccessException
                    ' If no file has been assigned yet in this call, GetFiles itself failed and
                    ' the folder is reported. Otherwise the last file visited is reported.
                    If File Is Nothing Then
                        RaiseEvent UnauthorizedAccess(_currentHostName, DI.FullName.Replace("\\" & _currentHostName & "\", ""))
                    Else
                        RaiseEvent UnauthorizedAccess(_currentHostName, File.FullName.Replace("\\" & _currentHostName & "\", ""))
                    End If
                Catch NotFoundEx As FileNotFoundException
                    RaiseEvent FileNotFound(_currentHostName, File.FullName.Replace("\\" & _currentHostName & "\", ""))
                End Try
            Next
        Catch ex As Exception
            Throw
        Finally
            File = Nothing
        End Try
    End Sub

    Private Function ExcludeFolder(ByVal folderPath As String) As Boolean
        Dim Index As Short

        For Index = 0 To _folderExcludes.Length - 1
            ' The path is lowercased before the Like match, so each pattern is tested against the
            ' lowercase form. For example, "*\temp*" matches "C:\TEMP\x".
            If folderPath.ToLower Like _folderExcludes(Index) Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Function ExcludeFile(ByVal fileName As String) As Boolean
        Dim Index As Short

        For Index = 0 To _fileExcludes.Length - 1
            ' Only the file name, not its folder, is tested, again in lowercase form, so a pattern
            ' such as "*.tmp" applies in every folder.
            If fileName.ToLower Like _fileExcludes(Index) Then
                Return True
            End If
        Next

        Return False
    End Function

End Class
