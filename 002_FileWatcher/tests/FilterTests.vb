Imports Microsoft.Win32

''' <summary>
''' Registers file types of its own in Mono's registry the way Windows holds them, and takes them
''' out again.
''' </summary>
Public Class RegisteredTypes
    Implements IDisposable

    ' Listed out of order, as Mono's registry returns its keys.
    Public Shared ReadOnly Extensions() As String = {".fwc", ".fwa", ".fwd", ".fwb"}

    ''' <summary>
    ''' For each extension the constructor creates a key such as ".fwa" whose default value names
    ''' "fwafile", and gives that class key the description ".FWA File". ".fwz" gets only the first
    ''' key, so the dialog has a type with no class key to skip. Flush writes the keys out before
    ''' any dialog reads them.
    ''' </summary>
    Public Sub New()
        For Each Ext As String In Extensions
            Registry.ClassesRoot.CreateSubKey(Ext).SetValue("", Ext.Substring(1) & "file")
            Registry.ClassesRoot.CreateSubKey(Ext.Substring(1) & "file").SetValue("", Ext.ToUpper() & " File")
        Next
        ' An extension whose class key is missing is not listed.
        Registry.ClassesRoot.CreateSubKey(".fwz").SetValue("", "fwzfile")
        Registry.ClassesRoot.Flush()
    End Sub

    ''' <summary>
    ''' Deletes both keys for each extension, plus ".fwz", which removes exactly the set the
    ''' constructor created.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Ext As String In Extensions
            Registry.ClassesRoot.DeleteSubKeyTree(Ext)
            Registry.ClassesRoot.DeleteSubKeyTree(Ext.Substring(1) & "file")
        Next
        Registry.ClassesRoot.DeleteSubKeyTree(".fwz")
    End Sub
End Class

Public Class FilterTests
    Implements IClassFixture(Of RegisteredTypes)

    ''' <summary>
    ''' Passes the filter's own Flag as the second argument. The tests then read Flag and the
    ''' entries back after OK.
    ''' </summary>
    Private Shared Function Shown(ByVal Filter As ItemsValues) As frmFilter
        Dim Dialog As New frmFilter(Filter, Filter.Flag)
        Dialog.Show()
        Return Dialog
    End Function

    ''' <summary>
    ''' An item matches either as the extension followed by a space, as registered types show (".fwa
    ''' .FWA File"), or as the whole text, as a custom pattern shows. It returns -1 when nothing
    ''' matches, which is what the ".fwz" assert expects.
    ''' </summary>
    Private Shared Function IndexOf(ByVal List As CheckedListBox, ByVal Ext As String) As Integer
        For I As Integer = 0 To List.Items.Count - 1
            If List.Items(I).ToString().StartsWith(Ext & " ") Or List.Items(I).ToString() = Ext Then Return I
        Next
        Return -1
    End Function

    <Fact>
    Public Sub ListsTheRegisteredTypes()
        ' Flag True opens the dialog on optBackup. The asserts use one index in both lists, so
        ' both lists must hold the same items in the same order.
        Dim Dialog As frmFilter = Shown(New ItemsValues With {.Flag = True})
        Dim Index As Integer = IndexOf(Dialog.lstFileTypes, ".fwa")
        Assert.Equal(".fwa .FWA File", Dialog.lstFileTypes.Items(Index))
        Assert.True(Dialog.lstFileTypes.GetItemChecked(Index))
        Assert.Equal(".fwa .FWA File", Dialog.lstFileTypeNot.Items(Index))
        Assert.False(Dialog.lstFileTypeNot.GetItemChecked(Index))
        Assert.Equal(-1, IndexOf(Dialog.lstFileTypes, ".fwz"))
        Assert.True(Dialog.optBackup.Checked)

        ' Unchecking a type on top checks it below, and the other way round.
        Dialog.lstFileTypes.SetItemChecked(Index, False)
        Assert.True(Dialog.lstFileTypeNot.GetItemChecked(Index))
        Dialog.lstFileTypeNot.SetItemChecked(Index, False)
        Assert.True(Dialog.lstFileTypes.GetItemChecked(Index))
        Dialog.Close()
    End Sub

    <Fact>
    Public Sub OKSavesEachTypeWithItsState()
        ' With optFilter chosen and only ".fwb" unchecked, OK should clear Flag and store one
        ' entry per listed type. Entries are keyed by the bare extension, with Value True for
        ' every type except ".fwb".
        Dim Filter As New ItemsValues
        Dim Dialog As frmFilter = Shown(Filter)
        Dialog.optFilter.Checked = True
        Dialog.lstFileTypes.SetItemChecked(IndexOf(Dialog.lstFileTypes, ".fwb"), False)
        Click(Dialog.btnOK)
        Dialog.Close()
        Assert.False(Filter.Flag)
        Assert.Equal(Dialog.lstFileTypes.Items.Count, Filter.Count())
        For Each Ext As String In RegisteredTypes.Extensions
            Dim Index As Integer = Array.IndexOf(Filter.ItemsToStringArray(), Ext)
            Assert.Equal(Ext <> ".fwb", Filter.Value(Index))
        Next

        ' Saving in backup mode replaces every entry with a single "*" valued True.
        Dialog = Shown(Filter)
        Dialog.optBackup.Checked = True
        Click(Dialog.btnOK)
        Dialog.Close()
        Assert.True(Filter.Flag)
        Assert.Equal(New String() {"*"}, Filter.ItemsToStringArray())
        Assert.Equal(True, Filter.Value(0))
    End Sub

    <Fact>
    Public Sub ItemsValuesFromListsKeepsIdsInStep()
        ' Builds the filter from parallel item and value arrays. Add returns the new index, 2.
        ' After RemoveAt(0) the items and IDs shift down together, so ".log" and its ID "log" both
        ' end up at index 1.
        Dim Filter As New ItemsValues(New String() {".txt", ".doc"}, New Object() {True, False})
        Assert.Equal(2, Filter.Add(".log", True, "log"))
        Filter.RemoveAt(0)
        Assert.Equal(".doc", Filter.Item(0))
        Assert.Equal("log", Filter.ID(1))
    End Sub

    ''' <summary>
    ''' Adds a pattern through Add Custom File Type, answering its input box.
    ''' </summary>
    Friend Shared Sub AddCustom(ByVal Dialog As frmFilter, ByVal Pattern As String)
        ' WhileOpen runs the click and passes each form that opens to the callback. The title
        ' check means only the input box is answered: its TextBox gets the pattern and its
        ' AcceptButton closes it.
        WhileOpen(Sub() Click(Dialog.btnAddCustom),
                  Sub(OpenForm)
                      If OpenForm.Text <> "Custom File Types" Then Exit Sub
                      For Each Ctrl As Control In OpenForm.Controls
                          If TypeOf Ctrl Is TextBox Then Ctrl.Text = Pattern
                      Next
                      Click(OpenForm.AcceptButton)
                  End Sub)
    End Sub

    <Fact>
    Public Sub CustomPatternComesBackChecked()
        Dim Filter As New ItemsValues
        Dim Dialog As frmFilter = Shown(Filter)
        Dialog.optFilter.Checked = True
        AddCustom(Dialog, "ms*.exe")
        Click(Dialog.btnOK)
        Dialog.Close()
        ' The custom pattern is saved with Value True. Reopening should restore filter mode and
        ' show the pattern checked on top and unchecked below.
        Assert.Equal(True, Filter.Value(Array.IndexOf(Filter.ItemsToStringArray(), "ms*.exe")))

        Dialog = Shown(Filter)
        Assert.True(Dialog.optFilter.Checked)
        Dim Index As Integer = IndexOf(Dialog.lstFileTypes, "ms*.exe")
        Assert.True(Dialog.lstFileTypes.GetItemChecked(Index))
        Assert.False(Dialog.lstFileTypeNot.GetItemChecked(Index))
        Dialog.Close()
    End Sub
End Class
