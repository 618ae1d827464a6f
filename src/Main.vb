' Lets the user rename navigation pane entries and pin or unpin them; each entry's CLSID subkey
' path is kept in its list item's ToolTipText. Main_Load loads the icons, writes the ACL tool that
' RegSet and RegDel run before every change, and calls RefreshPreview. Apply and Restore write the
' registry, restart the shell process, then refresh the list.
Option Strict On
Option Explicit On

Imports Microsoft.Win32

Public Class Main
    Declare Unicode Function SetWindowTheme Lib "uxtheme" Alias "SetWindowTheme" _
    (ByVal HandleToWindow As IntPtr, ByVal AppName As String, <MarshalAs(UnmanagedType.LPWStr)> ByVal ListId As String) As Integer
    ''' <summary>
    ''' Only small icons are requested, because the large-icon pointer is zero and one icon is asked
    ''' for. A result above zero means phiconSmall holds a handle that the caller must free with
    ''' DestroyIcon.
    ''' </summary>
    Declare Auto Function ExtractIconEx Lib "shell32" Alias "ExtractIconEx" (ByVal stExeFileName As String, _
   ByVal nIconIndex As Integer, ByVal phiconLarge As IntPtr, ByRef phiconSmall As IntPtr, ByVal nIcons As Integer) As Integer
    Declare Unicode Function DestroyIcon Lib "user32" (ByVal hIcon As IntPtr) As Integer
    ''' <summary>
    ''' Key is relative to CLSID and is prefixed here, so the ownership change, the permission grant
    ''' and SetValue all act on the full path. Each Shell call is hidden and waited on, so the value
    ''' is written only after both commands finish. The -rec yes option extends both commands to
    ''' subkeys.
    ''' </summary>
    Public Sub RegSet(ByVal Key As String, ByVal ValueName As String, ByVal Value As Object, ByVal ValueKind As RegistryValueKind)
        Key = "HKEY_CLASSES_ROOT\CLSID\" & Key
        Shell(String.Format("{0}\SetACL.exe -on ""{1}"" -ot reg -rec yes -actn setowner -ownr ""n:{2}""", Environ("windir"), Key, Environ("username")), vbHide, True)
        Shell(String.Format("{0}\SetACL.exe -on ""{1}"" -ot reg -rec yes -actn ace -ace ""n:{2};p:full""", Environ("windir"), Key, Environ("username")), vbHide, True)
        My.Computer.Registry.SetValue(Key, ValueName, Value, ValueKind)
    End Sub
    ''' <summary>
    ''' Runs the ownership and permission commands on Key, then deletes one value with REG DELETE
    ''' under the CLSID path. The /F switch suppresses the confirmation prompt.
    ''' </summary>
    Public Sub RegDel(ByVal Key As String, ByVal ValueName As String)
        Shell(String.Format("{0}\SetACL.exe -on ""{1}"" -ot reg -rec yes -actn setowner -ownr ""n:{2}""", Environ("windir"), Key, Environ("username")), vbHide, True)
        Shell(String.Format("{0}\SetACL.exe -on ""{1}"" -ot reg -rec yes -actn ace -ace ""n:{2};p:full""", Environ("windir"), Key, Environ("username")), vbHide, True)
        Shell(String.Format("REG DELETE {0} /V {1} /F", "HKEY_CLASSES_ROOT\CLSID\" & Key, ValueName), vbHide, True)
    End Sub
    ''' <summary>
    ''' Returns DefaultValue when the value is absent, and callers use that as a sentinel: "@" for
    ''' names and "NotExists" for the pin flag.
    ''' </summary>
    Public Function RegGet(ByVal Key As String, ByVal ValueName As String, Optional ByVal DefaultValue As String = "") As String
        Return CStr(My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\CLSID\" & Key, ValueName, DefaultValue))
    End Function
    ''' <summary>
    ''' Re-reads every item from the registry. The name comes from LocalizedString unless it is an
    ''' indirect "@" reference, and the check box mirrors whether PinToNameSpaceTree exists.
    ''' </summary>
    Public Sub RefreshPreview()
        Dim lvi As ListViewItem
        Dim LocalizedString As String
        For Each lvi In lvNavigationPaneItems.Items
            LocalizedString = RegGet(lvi.ToolTipText, "LocalizedString", "@")
            If Not LocalizedString.StartsWith("@") Then
                lvi.Text = LocalizedString
            Else
                ' The current item gets its built-in name back. It relies on the items staying in
                ' the designer's order, indexes 0 to 7.
                If lvi.Index = 0 Then lvNavigationPaneItems.Items(0).Text = "收藏夹"
                If lvi.Index = 1 Then lvNavigationPaneItems.Items(1).Text = "库"
                If lvi.Index = 2 Then lvNavigationPaneItems.Items(2).Text = "家庭组"
                If lvi.Index = 3 Then lvNavigationPaneItems.Items(3).Text = "用户文件夹"
                If lvi.Index = 4 Then lvNavigationPaneItems.Items(4).Text = "计算机"
                If lvi.Index = 5 Then lvNavigationPaneItems.Items(5).Text = "网络"
                If lvi.Index = 6 Then lvNavigationPaneItems.Items(6).Text = "控制面板"
                If lvi.Index = 7 Then lvNavigationPaneItems.Items(7).Text = "回收站"
            End If
            ' Only presence counts, since Apply stores PinToNameSpaceTree as an empty string; an
            ' empty value still differs from "NotExists" and checks the item.
            If Not RegGet(lvi.ToolTipText & "\ShellFolder", "PinToNameSpaceTree", "NotExists") = "NotExists" Then
                lvi.Checked = True
            Else
                lvi.Checked = False
            End If
        Next
    End Sub
    Private Sub Main_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim IconHandle As IntPtr
        Dim lvi As ListViewItem
        For Each lvi In lvNavigationPaneItems.Items
            ' DefaultIcon looks like "path,index"; for example, "C:\x.dll,3" gives path
            ' "C:\x.dll" and index 3. A bare path, or no value, takes index 0.
            Dim FullIconPath() As String = Split(RegGet(lvi.ToolTipText & "\DefaultIcon", "") & ",0", ",")
            ' Image slot i belongs to item i, and the bitmap is copied before the icon handle is
            ' destroyed. An icon that cannot be extracted leaves the slot's image as it is.
            If ExtractIconEx(FullIconPath(0), CInt(FullIconPath(1)), IntPtr.Zero, IconHandle, 1) > 0 Then
                IL.Images.Item(lvi.Index) = Icon.FromHandle(IconHandle).ToBitmap()
                DestroyIcon(IconHandle)
            End If
        Next
        ' A SysWOW64 folder is taken to mean 64-bit Windows and selects the matching resource;
        ' append False replaces any earlier copy of the file.
        If My.Computer.FileSystem.DirectoryExists(Environ("windir") & "\SysWOW64") Then
            My.Computer.FileSystem.WriteAllBytes(Environ("windir") & "\SetACL.exe", My.Resources.SetACL64, False)
        Else
            My.Computer.FileSystem.WriteAllBytes(Environ("windir") & "\SetACL.exe", My.Resources.SetACL32, False)
        End If
        ' Gives the list view the Explorer visual style; this runs after the icon loop and before
        ' RefreshPreview fills in names and check boxes.
        SetWindowTheme(lvNavigationPaneItems.Handle, "explorer", Nothing)
        RefreshPreview()
    End Sub
    ''' <summary>
    ''' Saves every item's displayed text, label edits included, as LocalizedString, so a built-in
    ''' name shown by RefreshPreview is stored as plain text after Apply.
    ''' </summary>
    Private Sub clApplySettings_Click(sender As System.Object, e As System.EventArgs) Handles clApplySettings.Click
        Dim lvi As ListViewItem
        For Each lvi In lvNavigationPaneItems.Items
            RegSet(lvi.ToolTipText, "LocalizedString", lvi.Text, RegistryValueKind.ExpandString)
            ' Checked items get the pin value and unchecked ones lose it. Attributes change only
            ' for items 0 to 2, with a different value for each state; for example, item 1 gets
            ' &HB080010D when checked and &HB090010D when not.
            If lvi.Checked = True Then
                RegSet(lvi.ToolTipText & "\ShellFolder", "PinToNameSpaceTree", "", RegistryValueKind.String)
                If lvi.Index = 0 Then
                    RegSet(lvi.ToolTipText & "\ShellFolder", "Attributes", &HA0900100, RegistryValueKind.DWord)
                ElseIf lvi.Index = 1 Then
                    RegSet(lvi.ToolTipText & "\ShellFolder", "Attributes", &HB080010D, RegistryValueKind.DWord)
                ElseIf lvi.Index = 2 Then
                    RegSet(lvi.ToolTipText & "\ShellFolder", "Attributes", &HB084010C, RegistryValueKind.DWord)
                End If
            ElseIf lvi.Checked = False Then
                RegDel(lvi.ToolTipText & "\ShellFolder", "PinToNameSpaceTree")
                If lvi.Index = 0 Then
                    RegSet(lvi.ToolTipText & "\ShellFolder", "Attributes", &HA9400100, RegistryValueKind.DWord)
                ElseIf lvi.Index = 1 Then
                    RegSet(lvi.ToolTipText & "\ShellFolder", "Attributes", &HB090010D, RegistryValueKind.DWord)
                ElseIf lvi.Index = 2 Then
                    RegSet(lvi.ToolTipText & "\ShellFolder", "Attributes", &HB094010C, RegistryValueKind.DWord)
                End If
            End If
        Next
        ' Waits until every shell process is killed, then starts a new one, so the changed keys
        ' are read again.
        Shell("CMD /C TASKKILL /F /IM EXPLORER.EXE", vbHide, True)
        Shell(Environ("windir") & "\explorer.exe")
        RefreshPreview()
    End Sub
    ''' <summary>
    ''' Writes the indirect resource names, with item 3 getting a bare "@", so RefreshPreview shows
    ''' the built-in names for all eight items afterwards.
    ''' </summary>
    Private Sub clRestoreSettings_Click(sender As System.Object, e As System.EventArgs) Handles clRestoreSettings.Click
        RegSet(lvNavigationPaneItems.Items(0).ToolTipText, "LocalizedString", "@%SystemRoot%\system32\shell32.dll,-21796", RegistryValueKind.ExpandString)
        RegSet(lvNavigationPaneItems.Items(1).ToolTipText, "LocalizedString", "@%SystemRoot%\system32\shell32.dll,-50691", RegistryValueKind.ExpandString)
        RegSet(lvNavigationPaneItems.Items(2).ToolTipText, "LocalizedString", "@%SystemRoot%\system32\shell32.dll,-50688", RegistryValueKind.ExpandString)
        RegSet(lvNavigationPaneItems.Items(3).ToolTipText, "LocalizedString", "@", RegistryValueKind.ExpandString)
        RegSet(lvNavigationPaneItems.Items(4).ToolTipText, "LocalizedString", "@%SystemRoot%\system32\shell32.dll,-9216", RegistryValueKind.ExpandString)
        RegSet(lvNavigationPaneItems.Items(5).ToolTipText, "LocalizedString", "@%SystemRoot%\system32\NetworkExplorer.dll,-1", RegistryValueKind.ExpandString)
        RegSet(lvNavigationPaneItems.Items(6).ToolTipText, "LocalizedString", "@%SystemRoot%\system32\shell32.dll,-4161", RegistryValueKind.ExpandString)
        RegSet(lvNavigationPaneItems.Items(7).ToolTipText, "LocalizedString", "@%SystemRoot%\system32\shell32.dll,-8964", RegistryValueKind.ExpandString)
        Dim lvi As ListViewItem
        ' Pins every item and sets the checked Attributes for items 0 to 2, then removes the new
        ' pin again for items 3, 6 and 7. After a restore, only items 0, 1, 2, 4 and 5 appear
        ' checked.
        For Each lvi In lvNavigationPaneItems.Items
            RegSet(lvi.ToolTipText & "\ShellFolder", "PinToNameSpaceTree", "", RegistryValueKind.String)
            If lvi.Index = 0 Then
                RegSet(lvi.ToolTipText & "\ShellFolder", "Attributes", &HA0900100, RegistryValueKind.DWord)
            ElseIf lvi.Index = 1 Then
                RegSet(lvi.ToolTipText & "\ShellFolder", "Attributes", &HB080010D, RegistryValueKind.DWord)
            ElseIf lvi.Index = 2 Then
                RegSet(lvi.ToolTipText & "\ShellFolder", "Attributes", &HB084010C, RegistryValueKind.DWord)
            ElseIf (lvi.Index = 3) Or (lvi.Index = 6) Or (lvi.Index = 7) Then
                RegDel(lvi.ToolTipText & "\ShellFolder", "PinToNameSpaceTree")
            End If
        Next
        Shell("CMD /C TASKKILL /F /IM EXPLORER.EXE", vbHide, True)
        Shell(Environ("windir") & "\explorer.exe")
        RefreshPreview()
    End Sub
    ''' <summary>
    ''' A click with exactly one item selected opens its label for editing, and the edited text is
    ''' what Apply saves as LocalizedString.
    ''' </summary>
    Private Sub lvNavigationPaneItems_Click(sender As System.Object, e As System.EventArgs) Handles lvNavigationPaneItems.Click
        If lvNavigationPaneItems.SelectedItems.Count = 1 Then
            lvNavigationPaneItems.SelectedItems(0).BeginEdit()
        End If
    End Sub
    ''' <summary>
    ''' Process.Start with a URL opens it in the default handler through the shell.
    ''' </summary>
    Private Sub lllDev_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lllDev.LinkClicked
        Process.Start("http://www.sample-author.example/")
    End Sub
End Class
