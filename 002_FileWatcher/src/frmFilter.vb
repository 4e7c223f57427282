' Builds a file-type filter for the watcher in a dialog. On load it reads HKEY_CLASSES_ROOT and
' fills two checked lists with the same extensions in the same order. The Extensions array holds
' the bare extension for each row at the same index. The caller's ItemsValues object is shown as
' check states when the form opens, and OK clears it and refills it from the top list. Adding or
' removing a custom pattern rebuilds Extensions so its indexes keep matching the rows. bRecursive
' stops each ItemCheck handler from reacting to changes made by the other handler.
Imports Microsoft.Win32

Public Class frmFilter

    '1. Recursing is a problem because when an item is checked into the listview, 
    '   it's event triggers and causes the code to call itself.  I have to ignore
    '   it the 2nd time around, but not check it when I ignore it.
    Private bRecursive As Boolean
    ''' <summary>
    ''' The caller's filter object. It is read on load and overwritten only when OK is clicked.
    ''' </summary>
    Private FilterPointer As ItemsValues
    Private Filters As ItemsValues
    ''' <summary>
    ''' Holds the bare extension or pattern for each list row, at the same index as the row. Rows
    ''' show extra description text, so OK and ShowCheckedItems must use this array and not the row
    ''' text.
    ''' </summary>
    Private Extensions() As String

    Public Sub New(ByRef pFilterPointer As ItemsValues, Optional ByVal WatchAll As Boolean = True)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        FilterPointer = pFilterPointer
        ' When WatchAll is False, the filter option starts selected and the lists are enabled.
        If Not WatchAll Then
            optFilter.Checked = True
            EnableControls()
        End If
    End Sub

    ''' <summary>
    ''' Each entry of fp is matched exactly against Extensions. A True value checks the top row and
    ''' unchecks the bottom row, and False does the reverse. bRecursive is set for the whole pass so
    ''' the ItemCheck handlers don't mirror these writes.
    ''' </summary>
    Public Sub ShowCheckedItems(ByVal fp As ItemsValues)
        Try
            bRecursive = True
            Dim i As Integer = 0
            Dim j As Integer
            Dim bFoundInList As Boolean
            Dim iLoc As Integer
            For i = 0 To fp.Count() - 1
                bFoundInList = False

                For j = Extensions.GetLowerBound(0) To Extensions.GetUpperBound(0)
                    If fp.Item(i) = Extensions(j) Then
                        bFoundInList = True
                        If fp.Value(i) Then
                            lstFileTypes.SetItemChecked(j, True)
                            lstFileTypeNot.SetItemChecked(j, False)
                        Else
                            lstFileTypes.SetItemChecked(j, False)
                            lstFileTypeNot.SetItemChecked(j, True)
                        End If
                        Exit For
                    End If
                Next

                If Not bFoundInList Then
                    ' A non-blank entry that is not a registered extension, such as a saved
                    ' wildcard pattern, is added as a custom row first. Blank entries are skipped.
                    If Trim(fp.Item(i)) <> "" Then
                        iLoc = AddCustomExt(fp.Item(i))
                        If fp.Value(i) Then
                            lstFileTypes.SetItemChecked(iLoc, True)
                            lstFileTypeNot.SetItemChecked(iLoc, False)
                        Else
                            lstFileTypes.SetItemChecked(iLoc, False)
                            lstFileTypeNot.SetItemChecked(iLoc, True)
                        End If
                    End If
                End If
            Next

            bRecursive = False
        Catch
        End Try

    End Sub

    Private Sub EnableControls(Optional ByVal bEnabled As Boolean = True)
        lstFileTypes.Enabled = bEnabled
        lstFileTypeNot.Enabled = bEnabled
        btnAddCustom.Enabled = bEnabled
        btnInvert.Enabled = bEnabled
        btnRemove.Enabled = bEnabled
    End Sub


    ''' <summary>
    ''' Adds Ext to both lists and inserts it into Extensions at the index the top list returned, so
    ''' the array stays aligned even if the list places the item mid-list. The new row starts
    ''' checked in the top list and is selected in both lists.
    ''' </summary>
    Public Function AddCustomExt(ByVal Ext As String) As Integer
        Dim Idx As Integer
        Dim TempArray As New ArrayList
        Dim TempICollection As New ItemsValues
        Try
            Idx = lstFileTypes.Items.Add(Ext, True)
            lstFileTypeNot.Items.Add(Ext)
            TempArray.AddRange(Extensions)
            TempArray.Insert(Idx, Ext)
            ' Extensions is rebuilt by copying the ArrayList into an ItemsValues and converting
            ' that to a string array.
            TempICollection.AddRange(TempArray)
            Extensions = Nothing
            Extensions = TempICollection.ItemsToStringArray()
            lstFileTypes.SelectedIndex = Idx
            lstFileTypeNot.SelectedIndex = Idx
            Return Idx
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Removes one index from Extensions and from both lists. Because of On Error Resume Next, a
    ''' failing step does not stop the steps after it.
    ''' </summary>
    Public Sub RemoveExt(ByVal Index As Integer)
        On Error Resume Next
        Dim TempArray As New ArrayList
        Dim TempICollection As New ItemsValues
        TempArray.AddRange(Extensions)
        TempArray.RemoveAt(Index)
        TempICollection.AddRange(TempArray)
        Extensions = Nothing
        Extensions = TempICollection.ItemsToStringArray()
        lstFileTypes.Items.RemoveAt(Index)
        lstFileTypeNot.Items.RemoveAt(Index)
    End Sub

    Private Sub frmFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'HKEY_CLASSES_ROOT\.evy ApplicationExtension  "_evyfile" 
        'HKEY_CLASSES_ROOT\_evyfile "EXIF Data File" 
        Dim ParentKey As Microsoft.Win32.RegistryKey
        Dim RootKey2, RootKey3 As Microsoft.Win32.RegistryKey
        Dim Values As String
        Dim KeyName As String
        Dim I As Long
        Dim Idx As Integer
        Dim KeyNames() As String

        ' This line is from Registry-Book 2.0 but errored under VB .NET,
        ' so I changed it to be what it should be.
        ParentKey = Registry.ClassesRoot
        Idx = 0
        KeyNames = ParentKey.GetSubKeyNames()
        ' Sorting the key names puts Extensions and the rows in the same order as they are added.
        Array.Sort(KeyNames) 'sorted as on Windows, so Extensions follows the sorted lists
        Cursor = Cursors.WaitCursor
        For I = KeyNames.GetLowerBound(0) To KeyNames.GetUpperBound(0)
            ' Only subkeys starting with "." are treated as file extensions.
            If KeyNames(I).Substring(0, 1) = "." Then
                KeyName = KeyNames(I) + " "

                '(HKEY_CLASSES_ROOT)\.fgb
                RootKey3 = ParentKey.OpenSubKey(KeyNames(I))
                ' The extension key's default value names the file-type class key, which is looked
                ' up next.
                Values = RootKey3.GetValue("", "")
                RootKey3.Close()

                RootKey2 = ParentKey.OpenSubKey(Values)
                ' Extensions whose class key is missing are left out entirely. Otherwise the row
                ' reads ".ext " plus the class key's default text, or ".ext .ext file" if that
                ' text is absent.
                If RootKey2 IsNot Nothing Then
                    KeyName = KeyName & RootKey2.GetValue("", KeyNames(I) & " file")
                    RootKey2.Close()

                    lstFileTypes.Items.Add(KeyName, True)
                    ' Extensions grows by one slot for each listed row, so Idx tracks the row
                    ' count.
                    ReDim Preserve Extensions(Idx)
                    Extensions(Idx) = KeyNames(I)
                    Idx = Idx + 1
                End If
            End If
        Next
        chkTemp.Checked = FilterPointer.TempFlag
        ' The bottom list gets a copy of the top list's rows, so both lists have the same rows at
        ' the same indexes before the saved filter is applied.
        lstFileTypeNot.Items.AddRange(lstFileTypes.Items)
        ShowCheckedItems(FilterPointer)
        Cursor = Cursors.Default
    End Sub

    Private Sub lstFileTypeNot_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstFileTypeNot.ItemCheck

        ' Checked indicates the current state of the item prior to the event occurring, 
        ' whereas NewValue indicates the state after the event. So, either use e.Index
        ' and take the current state (i.e. CheckedListBox1.GetItemChecked(e.Index)), or
        ' take e.NewValue. In some cases, the event is raised to verify a change, 
        ' depending on the control.
        If bRecursive Then Exit Sub
        Try

            ' ItemCheck fires before the change, so GetItemChecked still returns the old state.
            ' For example, with the top row unchecked and the bottom row checked, a user check on
            ' the bottom row sets the top row to False (the old value) and the bottom row then
            ' turns True. This keeps the two rows opposite. The count test skips mirroring while
            ' the lists differ in length, such as between the two Adds in AddCustomExt.
            If lstFileTypes.Items.Count = lstFileTypeNot.Items.Count Then
                bRecursive = True
                lstFileTypes.SetItemChecked(e.Index, lstFileTypeNot.GetItemChecked(e.Index))
                bRecursive = False
            End If
        Catch
        End Try
    End Sub

    Private Sub lstFileTypes_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstFileTypes.ItemCheck

        If bRecursive Then Exit Sub
        Try

            ' Same old-state mirroring as the other handler, in the opposite direction.
            If lstFileTypes.Items.Count = lstFileTypeNot.Items.Count Then
                bRecursive = True
                lstFileTypeNot.SetItemChecked(e.Index, lstFileTypes.GetItemChecked(e.Index))
                bRecursive = False
            End If
        Catch
        End Try
    End Sub

    Private Sub btnAddCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCustom.Click
        Dim response As String = "Enter a file type or pattern.  Wildcards can be used. (i.e. ms*.exe)"
        Try
            Dim MyInput As String = InputBox(response, "Custom File Types")
            ' Empty or whitespace-only input adds nothing.
            If MyInput.Trim.Length > 0 Then
                AddCustomExt(MyInput)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FilterPointer.Clear()
        FilterPointer.TempFlag = chkTemp.Checked
        ' The backup option saves a single "*" entry with Flag True and ignores the lists.
        If optBackup.Checked Then
            FilterPointer.Add("*", True, "")
            FilterPointer.Flag = True
            DialogResult = DialogResult.OK
            Exit Sub
        End If

        Dim i As Integer

        ' Otherwise every row is saved as its Extensions value together with the top list's check
        ' state, and Flag is set to False.
        For i = 0 To lstFileTypes.Items.Count - 1
            FilterPointer.Add(Extensions(i), lstFileTypes.GetItemChecked(i), "")
        Next
        FilterPointer.Flag = False
        DialogResult = DialogResult.OK
    End Sub

    Private Sub optBackup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBackup.CheckedChanged
        EnableControls(False)
    End Sub

    Private Sub optFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFilter.CheckedChanged
        EnableControls(True)
    End Sub

    Private Sub btnInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvert.Click
        Try
            Dim i As Integer
            ' Each SetItemChecked raises ItemCheck, so the bottom list flips along with the top
            ' list.
            For i = 0 To lstFileTypes.Items.Count - 1
                lstFileTypes.SetItemChecked(i, Not lstFileTypes.GetItemChecked(i))
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Error")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim iReturn As MsgBoxResult
        ' Removal uses the top list's selection. The row index is the same in Extensions and in
        ' the bottom list.
        Dim i As Integer = lstFileTypes.SelectedIndex
        If i = -1 Then
            MsgBox("Please select an item from the top list to remove", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Nothing selected")
        Else
            iReturn = MsgBox("Remove file type: " & lstFileTypes.Items(i), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Warning")
            If iReturn = MsgBoxResult.No Then
            Else
                RemoveExt(i)
            End If
        End If
    End Sub
End Class
