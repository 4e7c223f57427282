' Stand-in for the file types that Windows registers in HKEY_CLASSES_ROOT, which frmFilter lists.
' Mono's own registry starts empty, so this registers a handful in it the way Windows holds them:
' an extension key whose default value names a class key, whose default value is the description.
Module RegisterFileTypes

    Sub Main()
        Dim Types(,) As String = {{".txt", "txtfile", "Text Document"}, {".doc", "docfile", "Document"}, _
            {".log", "logfile", "Log File"}, {".exe", "exefile", "Application"}, {".tmp", "tmpfile", "Temporary File"}}
        For I As Integer = 0 To Types.GetUpperBound(0)
            For Level As Integer = 0 To 1
                Using Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(Types(I, Level))
                    Key.SetValue("", Types(I, Level + 1))
                End Using
            Next
        Next
    End Sub

End Module
