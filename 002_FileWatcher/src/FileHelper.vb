''' <summary>
''' Keeps a list of filename wildcard patterns and uses it to list folders and files and to copy a
''' whole folder tree. XCopy drives the rest. GetDirectories collects every folder under the source
''' in sorted order, and GetFiles lists each folder's files through the pattern list. ParseSubDirs
''' and MakeSubDir then rebuild the relative folder under the target, and FileCopy writes each file
''' there. The pattern list holds "*" after construction and after Clear. StopXCopy and XCopy share
''' two flags, so a stop request takes effect only while XCopy is running and handling window
''' events.
''' </summary>
Public Class FileHelper

    ''' <summary>
    ''' Filter patterns read by GetFiles, with one Directory.GetFiles search per entry.
    ''' </summary>
    Private _List As New ArrayList
    ''' <summary>
    ''' An out-of-range index makes the getter return Nothing and the setter do nothing, because
    ''' both swallow the exception.
    ''' </summary>
    Default Public Property List(ByVal Index As Integer) As String
        Get
            Try
                Return _List(Index)
            Catch
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                _List(Index) = Value
            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' Number of patterns, not of files or folders.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _List.Count
        End Get
    End Property
    ''' <summary>
    ''' Returns the new pattern's index. Duplicate patterns are accepted and each one is searched
    ''' separately.
    ''' </summary>
    Public Function Add(ByVal Itm As String) As Integer
        Return _List.Add(Itm)
    End Function
    ''' <summary>
    ''' An invalid index is ignored.
    ''' </summary>
    Public Sub RemoveAt(ByVal Index As Integer)
        Try
            _List.RemoveAt(Index)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Leaves one "*" pattern, so patterns added afterwards sit beside a catch-all and every file
    ''' is still listed; RemoveAt(0) drops it.
    ''' </summary>
    Public Sub Clear()
        _List.Clear()
        _List.Add("*")
    End Sub

    ''' <summary>
    ''' Walks the tree breadth-first with StringColl as both queue and result: ipos moves along the
    ''' list while each folder's subfolders are appended at its end, and the loop stops once every
    ''' folder found has been read. For C:\r with subfolders a and b, where a holds c, the list
    ''' grows to C:\r, C:\r\a, C:\r\b, C:\r\a\c, and ipos reaches 4, which equals Count. The root
    ''' itself is included.
    ''' </summary>
    Public Function GetDirectories(ByVal strSourcePath As String, Optional ByVal ErrLog As ArrayList = Nothing) As ArrayList
        Dim ipos As Integer
        Dim tmpStrg As String
        Dim StringColl As ArrayList = New ArrayList
        ' Without a list from the caller, errors go into a local list and are lost when the method
        ' returns.
        If ErrLog Is Nothing Then ErrLog = New ArrayList
        Dim DirList As New ArrayList

        StringColl.Add(strSourcePath)
        Dim tmpArr() As String

        Do While ipos <> StringColl.Count
            Try
                tmpArr = System.IO.Directory.GetDirectories(StringColl(ipos))
                StringColl.AddRange(tmpArr)
            Catch ex As Exception
                ' A folder that cannot be listed is logged by its message and its subtree is
                ' skipped, while the walk goes on.
                ErrLog.Add(ex.Message)
            End Try

            ipos = ipos + 1
        Loop
        ' A parent path is a prefix of its children's paths, so sorting puts each parent before
        ' its children; XCopy therefore meets and creates a parent folder before its subfolders.
        StringColl.Sort()
        '----------------------------
        'Build List
        '----------------------------

        For Each tmpStrg In StringColl
            DirList.Add(tmpStrg.ToString)
        Next

        GetDirectories = DirList
    End Function

    ''' <summary>
    ''' Searches only SourceDir itself, one call per pattern, so a file matching two patterns is
    ''' listed twice. Errors from the folder are not caught here; XCopy logs them.
    ''' </summary>
    Public Function GetFiles(ByVal SourceDir As String, Optional ByVal bUseFilters As Boolean = True) As ArrayList


        Dim iCount As Long
        Dim CollList As New ArrayList
        Dim tmpArr() As String


        '--------------------------------
        'If to use filters or not true or false
        '--------------------------------
        If bUseFilters Then

            ' Each pattern is one search. With the default list this is a single "*" search that
            ' returns every file.
            For iCount = 0 To Me.Count - 1
                tmpArr = System.IO.Directory.GetFiles(SourceDir, Me(iCount))
                CollList.AddRange(tmpArr)
            Next
        Else
            tmpArr = System.IO.Directory.GetFiles(SourceDir)
            CollList.AddRange(tmpArr)
        End If

        GetFiles = CollList

    End Function

    Public Sub StoreFilesNames(ByVal SourceDir As String, Optional ByVal bUseFilters As Boolean = True)
        ' Replaces FileList with a new list rather than appending to it.
        Me.FileList = GetFiles(SourceDir, bUseFilters)
    End Sub

    Public Sub StoreDirectoryNames(ByVal SourcePath As String)
        ' Replaces DirList; read errors are not kept, because no error list is passed.
        Me.DirList = GetDirectories(SourcePath)
    End Sub

    ''' <summary>
    ''' Sets the flag only while XCopy runs. XCopy reads it after each file, and only when bDoEvents
    ''' is True.
    ''' </summary>
    Public Sub StopXCopy()
        If _XCopying Then _StopXCopy = True
    End Sub

    ''' <summary>
    ''' Set by StopXCopy and cleared at the start of each XCopy.
    ''' </summary>
    Private _StopXCopy As Boolean
    ''' <summary>
    ''' True from XCopy's start until it returns, whether it finishes or is stopped.
    ''' </summary>
    Private _XCopying As Boolean

    ''' <summary>
    ''' Results of StoreFilesNames and StoreDirectoryNames, replaced on each call.
    ''' </summary>
    Public FileList As New ArrayList
    Public DirList As New ArrayList

    Public Sub New()
        ' Starts with the catch-all pattern, so GetFiles lists every file until the patterns
        ' change.
        Add("*")
    End Sub


    ''' <summary>
    ''' Matches case-insensitively with Like after UCase on both sides. A match returns Include and
    ''' a miss returns False, so with Include False the result is False either way.
    ''' </summary>
    Public Overridable Function StrWildCard(ByVal Strg As String, ByVal Pattern As String, Optional ByVal Include As Boolean = True) As Boolean

        If UCase(Strg) Like UCase(Pattern) Then
            StrWildCard = Include
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Tries the patterns in order, and the first match decides the result. No match, or any
    ''' exception, gives False. Include, when given, is paired with Patterns by index.
    ''' </summary>
    Public Overridable Function StrWildCard(ByVal Strg As String, ByVal Patterns() As Object, _
                  Optional ByVal Include() As Object = Nothing, Optional ByVal NarrowingConversion As Boolean = True, Optional ByVal PrependStarOnDot As Boolean = True) As Boolean

        Dim B As Integer
        Try
            For B = Patterns.GetLowerBound(0) To Patterns.GetUpperBound(0)
                If PrependStarOnDot Then
                    Try
                        ' ".txt" becomes "*.txt" and is written back into the caller's array, so
                        ' the caller sees the changed pattern. An empty pattern throws in
                        ' Substring and is left as it is.
                        If CStr(Patterns(B)).Substring(0, 1) = "." Then Patterns(B) = "*" & Patterns(B)

                    Catch ex As Exception

                    End Try
                End If

                If UCase(Strg) Like UCase(Patterns(B)) Then

                    If Include Is Nothing Then
                        Return True
                    Else
                        ' With NarrowingConversion False the entry is compared with True instead
                        ' of being converted. Either way, an Include array shorter than Patterns
                        ' throws at the matching index, and the outer Catch returns False.
                        If NarrowingConversion = False Then
                            Return True = Include(B)
                        Else
                            Return CBool(Include(B))
                        End If

                    End If

                End If

            Next B
            StrWildCard = False

        Catch ex As Exception

            StrWildCard = False
        End Try

    End Function
    ''' <summary>
    ''' A backslash and the system's own separator count. "C:\a\b.txt" gives "b.txt", and a path
    ''' without one is returned whole.
    ''' </summary>
    Public Function ParseFile(ByVal FullPath As String) As String
        Dim ipos As Integer
        ipos = FullPath.LastIndexOfAny(New Char() {"\"c, System.IO.Path.DirectorySeparatorChar})
        If ipos > -1 Then
            ParseFile = FullPath.Substring(ipos + 1)
        Else
            ParseFile = FullPath
        End If
    End Function


    ''' <summary>
    ''' "C:\a\b.txt" gives "C:\a" and "C:\" gives "C:"; a path without a separator is returned
    ''' whole.
    ''' </summary>
    Public Function ParseDir(ByVal FullPath As String) As String
        Dim ipos As Integer
        ipos = FullPath.LastIndexOfAny(New Char() {"\"c, System.IO.Path.DirectorySeparatorChar})
        If ipos = -1 Then
            ParseDir = FullPath
        Else
            ParseDir = FullPath.Substring(0, ipos)
        End If
    End Function


    ''' <summary>
    ''' The search ignores case, and InStr is 1-based, so adding the root's length lands on the
    ''' first character after the root. "C:\src" in "C:\src\a\b" is found at 1, 1 + 6 = 7, and Mid
    ''' gives "\a\b". An equal path gives "", and a root found anywhere in the path counts. With no
    ''' match, Nothing is returned.
    ''' </summary>
    Public Function ParseSubDirs(ByVal RootDir As String, ByVal CompareDir As String) As String
        Dim ipos As Integer
        ipos = InStr(CompareDir, RootDir, CompareMethod.Text)
        If ipos <> 0 Then
            ipos += RootDir.Length
            Return Mid(CompareDir, ipos)
        End If

    End Function

    ''' <summary>
    ''' Both paths are ByRef and changed in place: RootDir gains a trailing backslash and SubDirs
    ''' loses a leading one, so in XCopy WritePath keeps the backslash for later folders. Returns
    ''' True only when MkDir succeeds. bufferDirMade gets the combined path either way.
    ''' </summary>
    Public Function MakeSubDir(ByRef RootDir As String, ByRef SubDirs As String, Optional ByRef bufferDirMade As String = "") As Boolean

        Try
            If Right(RootDir, 1) <> "\" Then RootDir = RootDir & "\"

        Catch

        End Try

        Try
            ' An empty SubDirs throws in Substring and is left unchanged.
            If SubDirs.Substring(0, 1) = "\" Then SubDirs = SubDirs.Substring(1)

        Catch

        End Try


        Try
            MkDir(RootDir & SubDirs)
            bufferDirMade = RootDir & SubDirs
            Return True
        Catch ex As Exception
            bufferDirMade = RootDir & SubDirs
        End Try

    End Function

    ''' <summary>
    ''' AddLastChar("C:\out", "\") gives "C:\out\", while "C:\out\" is returned unchanged.
    ''' </summary>
    Public Function AddLastChar(ByVal Strg As String, ByVal StringChar As String) As String


        If Right(Strg, Len(StringChar)) <> StringChar Then

            AddLastChar = Strg & StringChar
        Else
            AddLastChar = Strg
        End If
    End Function


    ''' <summary>
    ''' Copies the SourcePath tree into WritePath and keeps the relative layout. When bUseFilter is
    ''' True, the pattern list chooses the files. Folder and file errors are added to XErrors when
    ''' it is given, instead of being thrown.
    ''' </summary>
    Public Function XCopy(ByVal SourcePath As String, ByVal WritePath As String, _
                Optional ByVal bUseFilter As Boolean = True, Optional ByVal bDoEvents As Boolean = False, _
                Optional ByVal pBar As System.Windows.Forms.ProgressBar = Nothing, _
                Optional ByRef XErrors As ArrayList = Nothing) As Boolean
        ' Is and = are evaluated left to right, as (pBar Is Nothing) = False, which is True when a
        ' bar is given.
        Dim bTrackProgress As Boolean = pBar Is Nothing = False


        Dim DirCol As ArrayList = GetDirectories(SourcePath, XErrors)
        '------------------------------
        'Array
        '------------------------------
        Dim iCount, x As Long
        Dim NewDir As String
        Dim FilesColl As ArrayList
        Dim Tmpstrg As String

        If bTrackProgress Then
            ' One step per folder, source root included, not per file.
            pBar.Maximum = DirCol.Count
            pBar.Minimum = 0
            pBar.Value = 0
        End If

        ' A stop left over from a run that was stopped stays True, and clearing it here keeps it
        ' from ending this run at its first file.
        _StopXCopy = False
        _XCopying = True

        '-----------------------------------
        'Loop Start
        '-----------------------------------
        For iCount = 0 To DirCol.Count - 1
            Try
                FilesColl = GetFiles(DirCol(iCount), bUseFilter)
            Catch ex As Exception
                ' A folder that cannot be read is logged, and the copy goes on without its files.
                If XErrors Is Nothing = False Then XErrors.Add(ex.Message)
                FilesColl = New ArrayList
            End Try
            ' The source root, first after sorting, gives "". Its files therefore go straight into
            ' WritePath, which this method does not create.
            Tmpstrg = ParseSubDirs(SourcePath, DirCol(iCount))

            If Tmpstrg.Length > 0 Then
                MakeSubDir(WritePath, Tmpstrg, NewDir)
            Else
                NewDir = WritePath & "\" & Tmpstrg
            End If


            For x = 0 To FilesColl.Count - 1
                Try
                    ' The target is the destination folder with a single backslash, followed by
                    ' the bare file name.
                    FileCopy(FilesColl(x), AddLastChar(NewDir, "\") & ParseFile(FilesColl(x)).TrimStart("\"))
                Catch ex As Exception
                    If XErrors Is Nothing = False Then XErrors.Add(ex.Message)

                End Try

                ' Window messages are handled only with bDoEvents, so only then can StopXCopy run.
                ' Stopping leaves the function with False and the remaining files uncopied.
                If bDoEvents Then
                    Application.DoEvents()
                    If _StopXCopy Then
                        _XCopying = False
                        Exit Function
                    End If
                End If
            Next

            If bTrackProgress Then
                Try
                    ' Errors from setting the bar are ignored, so the display cannot end the copy.
                    pBar.Value += 1
                Catch

                End Try
            End If

        Next

        _XCopying = False
        ' True once every folder has been gone through; what failed is in XErrors.
        XCopy = True

    End Function
End Class
