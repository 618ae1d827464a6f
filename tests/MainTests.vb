<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class MainTests
    ''' <summary>
    ''' Texts the eight list items show, in list order, when their LocalizedString is missing or an
    ''' indirect "@" string; the tests index this array by ListViewItem.Index.
    ''' </summary>
    Private ReadOnly BuiltInNames() As String = {"收藏夹", "库", "家庭组", "用户文件夹", "计算机", "网络", "控制面板", "回收站"}

    ' A Main not yet shown, over a registry with no custom names and pins for exactly the given items.
    Private Function NewMain(ParamArray pinned() As Integer) As Main
        ' The constructor already fills the list, so the registry can be reset here before Show
        ' reads it.
        Dim f As New Main()
        For Each lvi As ListViewItem In Items(f).Items
            ' ToolTipText holds each item's CLSID subkey name; every registry path in these tests
            ' is built from it.
            Dim key As String = "CLSID\" & lvi.ToolTipText
            ' CreateSubKey makes the key if it is missing, so DeleteValue always has a key, and
            ' False makes a missing value no error.
            Registry.ClassesRoot.CreateSubKey(key).DeleteValue("LocalizedString", False)
            ' Removing the whole ShellFolder subtree also drops pins and Attributes left by
            ' earlier tests, which share this registry and run one after another.
            Registry.ClassesRoot.DeleteSubKeyTree(key & "\ShellFolder", False)
            ' Only the value's presence counts as a pin, so an empty string is enough.
            If pinned.Contains(lvi.Index) Then Registry.ClassesRoot.CreateSubKey(key & "\ShellFolder").SetValue("PinToNameSpaceTree", "")
        Next
        Return f
    End Function

    Private Function Items(f As Main) As ListView
        Return CType(f.Controls("lvNavigationPaneItems"), ListView)
    End Function

    Private Function Texts(f As Main) As IEnumerable(Of String)
        Return Items(f).Items.Cast(Of ListViewItem).Select(Function(lvi) lvi.Text)
    End Function

    Private Function Checks(f As Main) As IEnumerable(Of Integer)
        Return Items(f).CheckedIndices.Cast(Of Integer)
    End Function

    Private Function RegGet(lvi As ListViewItem, subKey As String, name As String) As Object
        ' Subkey is "" or starts with "\"; with a default of Nothing, a missing key or value both
        ' give Nothing.
        Return Registry.GetValue("HKEY_CLASSES_ROOT\CLSID\" & lvi.ToolTipText & subKey, name, Nothing)
    End Function

    Private Sub Click(f As Main, button As String)
        CType(f.Controls(button), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub StartShowsNamesChecksAndIconsFromTheRegistry()
        Dim f As Main = NewMain(6)
        ' Item 4's indirect "@" string must still show the built-in name, while item 7's plain
        ' string replaces its text.
        Registry.SetValue("HKEY_CLASSES_ROOT\CLSID\" & Items(f).Items(4).ToolTipText, "LocalizedString", "@%SystemRoot%\system32\shell32.dll,-9216")
        Registry.SetValue("HKEY_CLASSES_ROOT\CLSID\" & Items(f).Items(7).ToolTipText, "LocalizedString", "Bin")
        ' With the tool deleted, the final assert shows that Show writes it again.
        IO.File.Delete(Environ("windir") & "/SetACL.exe")
        ' A DefaultIcon without ",index" gives icon 0; a missing one leaves item 7's image as it is.
        Dim icon3 = Registry.ClassesRoot.OpenSubKey("CLSID\" & Items(f).Items(3).ToolTipText & "\DefaultIcon", True)
        Dim icon7 = Registry.ClassesRoot.OpenSubKey("CLSID\" & Items(f).Items(7).ToolTipText & "\DefaultIcon", True)
        ' DoNotExpandEnvironmentNames keeps the %...% text, so the Finally block can write back
        ' exactly what was there.
        Dim value3 As String = CStr(icon3.GetValue("", "", RegistryValueOptions.DoNotExpandEnvironmentNames))
        Dim value7 As String = CStr(icon7.GetValue("", "", RegistryValueOptions.DoNotExpandEnvironmentNames))
        ' Keeps only the part before the first comma, leaving a path with no icon index.
        icon3.SetValue("", value3.Split(","c)(0), RegistryValueKind.ExpandString)
        icon7.DeleteValue("")
        ' Finally restores both DefaultIcon values even if Show throws.
        Try
            f.Show()
        Finally
            icon3.SetValue("", value3, RegistryValueKind.ExpandString)
            icon7.SetValue("", value7, RegistryValueKind.ExpandString)
        End Try
        Assert.Equal(BuiltInNames.Take(7).Concat({"Bin"}), Texts(f))
        Assert.Equal({6}, Checks(f))
        For Each lvi As ListViewItem In Items(f).Items.Cast(Of ListViewItem).Take(7)
            ' Backslashes become slashes so the path opens on this host.
            Dim iconFile As String = CStr(RegGet(lvi, "\DefaultIcon", "")).Split(","c)(0).Replace("\", "/")
            Dim expected As Color = New Icon(iconFile).ToBitmap().GetPixel(8, 8)
            ' One pixel, (8,8), of each list image must match the same pixel of the icon file's
            ' first image.
            Assert.Equal(expected.ToArgb(), CType(Items(f).SmallImageList.Images(lvi.Index), Bitmap).GetPixel(8, 8).ToArgb())
        Next
        Assert.True(IO.File.Exists(Environ("windir") & "/SetACL.exe"))
    End Sub

    <Fact>
    Public Sub ClickOnTheSelectedItemStartsRenamingIt()
        Dim f As Main = NewMain()
        f.Show()
        ' -1 stays only if BeforeLabelEdit never fires.
        Dim edited As Integer = -1
        AddHandler Items(f).BeforeLabelEdit, Sub(sender, e) edited = e.Item
        ' OnClick is protected, so reflection raises the list's Click without a mouse.
        Dim click = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        click.Invoke(Items(f), {EventArgs.Empty})
        ' With nothing selected, a click starts no edit.
        Assert.Equal(-1, edited)
        Items(f).Items(3).Selected = True
        click.Invoke(Items(f), {EventArgs.Empty})
        Assert.Equal(3, edited)
    End Sub

    <Fact>
    Public Sub ApplyWritesNamesPinsAndAttributesAndListsThemAgain()
        Dim f As Main = NewMain(0, 1, 2, 4, 5)
        ' Unpinning item 3 meets no ShellFolder key; item 7 meets a key without the value.
        Registry.ClassesRoot.CreateSubKey("CLSID\" & Items(f).Items(7).ToolTipText & "\ShellFolder")
        f.Show()
        Items(f).Items(5).Text = "Net"
        Items(f).Items(6).Checked = True
        Items(f).Items(1).Checked = False
        Items(f).Items(4).Checked = False
        ' The edits leave items 0, 2, 5 and 6 checked and item 5 renamed.
        Click(f, "clApplySettings")
        Dim names = BuiltInNames.Take(5).Concat({"Net"}).Concat(BuiltInNames.Skip(6)).ToArray()
        For Each lvi As ListViewItem In Items(f).Items
            ' Apply writes a LocalizedString for every item, unchanged ones included.
            Assert.Equal(names(lvi.Index), RegGet(lvi, "", "LocalizedString"))
            Assert.Equal(lvi.Checked, RegGet(lvi, "\ShellFolder", "PinToNameSpaceTree") IsNot Nothing)
        Next
        ' Item 1 is now unchecked yet still gets Attributes; the high-bit hex literals are
        ' negative Integers, matching how a DWORD reads back.
        Assert.Equal({&HA0900100, &HB090010D, &HB084010C}, Items(f).Items.Cast(Of ListViewItem).Take(3).Select(Function(lvi) RegGet(lvi, "\ShellFolder", "Attributes")))
        ' A new form built from the registry alone must show the same names and pins.
        Dim again As New Main()
        again.Show()
        Assert.Equal(names, Texts(again))
        Assert.Equal({0, 2, 5, 6}, Checks(again))
    End Sub

    <Fact>
    Public Sub RestoreWritesTheWindowsDefaults()
        ' Pins 3 and 6 are the opposite of the defaults that Restore must bring back.
        Dim f As Main = NewMain(3, 6)
        For Each lvi As ListViewItem In Items(f).Items
            Registry.SetValue("HKEY_CLASSES_ROOT\CLSID\" & lvi.ToolTipText, "LocalizedString", "Custom")
        Next
        f.Show()
        Click(f, "clRestoreSettings")
        For Each lvi As ListViewItem In Items(f).Items
            Assert.StartsWith("@", CStr(RegGet(lvi, "", "LocalizedString")))
        Next
        Assert.Equal(BuiltInNames, Texts(f))
        ' Restore reloads the list with items 0, 1, 2, 4 and 5 pinned.
        Assert.Equal({0, 1, 2, 4, 5}, Checks(f))
    End Sub
End Class
