''' <summary>
''' Checks FileHelper's tree copy, path splitting and wildcard matching on real temporary folders.
''' NewTree builds a fixed four-file tree, Copied runs XCopy from it into a fresh empty folder, and
''' Listed turns the result into one sorted line of relative paths, so one string compare checks
''' every file that arrived.
''' </summary>
Public Class FileHelperTests

    Friend Shared Function NewFolder() As String
        ' A random name under the temporary folder gives each call a new, empty folder.
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    ''' <summary>
    ''' A folder holding a.txt, b.doc, sub/c.txt and sub/d.doc.
    ''' </summary>
    Friend Shared Function NewTree() As String
        Dim Root As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(Root, "sub"))
        ' The sub folder is created first, because WriteAllText does not create folders.
        For Each Name As String In New String() {"a.txt", "b.doc", "sub/c.txt", "sub/d.doc"}
            File.WriteAllText(Path.Combine(Root, Name), Name)
        Next
        Return Root
    End Function

    ''' <summary>
    ''' The files below Root, as relative paths in order.
    ''' </summary>
    Friend Shared Function Listed(ByVal Root As String) As String
        Dim Names As New List(Of String)
        For Each Name As String In Directory.GetFiles(Root, "*", SearchOption.AllDirectories)
            ' Drops Root and the separator after it, which leaves paths relative to Root.
            Names.Add(Name.Substring(Root.Length + 1))
        Next
        ' An ordinal sort keeps the order free of culture rules, so the expected strings stay
        ' stable.
        Names.Sort(StringComparer.Ordinal)
        Return String.Join(" ", Names)
    End Function

    Private Shared Function Copied(ByVal Files As FileHelper, ByVal UseFilter As Boolean) As String
        Dim Source As String = NewTree()
        Dim Target As String = NewFolder()
        Dim Errors As New ArrayList
        ' No progress bar is given, and the errors gather in the list, which must stay empty.
        Files.XCopy(Source, Target, UseFilter, False, Nothing, Errors)
        Assert.Empty(Errors)
        Return Listed(Target)
    End Function

    <Fact>
    Public Sub XCopyCopiesTheTreeThroughItsPatterns()
        Dim Files As New FileHelper
        ' A new FileHelper starts with a pattern at index 0 that lets every file through.
        Assert.Equal("a.txt b.doc sub/c.txt sub/d.doc", Copied(Files, True))
        Files.RemoveAt(0)
        Files.Add("*.txt")
        Assert.Equal("a.txt sub/c.txt", Copied(Files, True))
        ' With UseFilter False, the patterns are ignored.
        Assert.Equal("a.txt b.doc sub/c.txt sub/d.doc", Copied(Files, False))
        Files.Clear()
        ' After Clear, all four files are copied again, not none.
        Assert.Equal("a.txt b.doc sub/c.txt sub/d.doc", Copied(Files, True))
    End Sub

    <Fact>
    Public Sub PathsSplitAtEitherSeparator()
        Dim Files As New FileHelper
        Assert.Equal("b.txt", Files.ParseFile("C:\a\b.txt"))
        ' Either separator splits the path, whichever comes last.
        Assert.Equal("a.txt", Files.ParseFile("\tmp\src/a.txt"))
        Assert.Equal("a.txt", Files.ParseFile("a.txt"))
        Assert.Equal("C:\a", Files.ParseDir("C:\a\b.txt"))
        Assert.Equal("\tmp\src", Files.ParseDir("\tmp\src/a.txt"))
        Assert.Equal("/tmp/src", Files.ParseDir("/tmp/src/a.txt"))
        Assert.Equal("/x/y", Files.ParseSubDirs("/tmp/src", "/tmp/src/x/y"))
        ' The root is matched regardless of case, and the remainder keeps its leading separator.
        Assert.Equal("\x", Files.ParseSubDirs("C:\src", "c:\SRC\x"))
        Assert.Equal("", Files.ParseSubDirs("/tmp/src", "/tmp/src"))
        ' A folder outside the root gives Nothing rather than an empty string.
        Assert.Null(Files.ParseSubDirs("/tmp/src", "/tmp/other"))
    End Sub

    <Fact>
    Public Sub StrWildCardTakesTheFirstMatchingPattern()
        Dim Files As New FileHelper
        Dim Patterns() As Object = {".txt", "ms*.exe", "*.exe"}
        Dim Include() As Object = {True, True, False}
        ' A pattern starting with a dot matches by extension regardless of case, and it is
        ' rewritten in the array as *.txt.
        Assert.True(Files.StrWildCard("A.TXT", Patterns, Include))
        Assert.Equal("*.txt", Patterns(0))
        ' msx.exe meets ms*.exe first, which includes it, while other.exe only reaches *.exe,
        ' which excludes it.
        Assert.True(Files.StrWildCard("msx.exe", Patterns, Include))
        Assert.False(Files.StrWildCard("other.exe", Patterns, Include))
        ' No pattern matches a.doc, so the result is False.
        Assert.False(Files.StrWildCard("a.doc", Patterns, Include))
        Assert.False(Files.StrWildCard("other.exe", Patterns, New Object() {True}))
        ' The two-argument form takes a single pattern, also matched regardless of case.
        Assert.True(Files.StrWildCard("x.tmp", "*.TMP"))
    End Sub
End Class
