Module BrowseForFolderCode
    '-----------------------------------------------------------------
    ' Enables the user to browse for a folder and returns its path.
    '-----------------------------------------------------------------

    '--- declare variables and API calls

    Private Structure BrowseInfo
        ''' <summary>
        ''' Field order must match the shell's BROWSEINFO layout, because the struct is passed to
        ''' SHBrowseForFolder by reference.
        ''' </summary>
        Public hWndOwner As IntPtr
        Public pidlRoot As IntPtr
        Public sDisplayName As String
        Public sTitle As String
        Public ulFlags As Integer
        Public lpfn As IntPtr
        Public lParam As IntPtr
        Public iImage As Integer
    End Structure

    Private Declare Function SHGetPathFromIDList Lib "shell32.dll" _
    Alias "SHGetPathFromIDListA" _
    (ByVal nPidl As IntPtr, _
     ByVal pszPath As String) As Integer

    Private Declare Function SHBrowseForFolder Lib "shell32.dll" _
    Alias "SHBrowseForFolderA" _
    (ByRef lpBrowseInfo As BrowseInfo) As IntPtr

    Private Declare Sub CoTaskMemFree Lib "ole32.dll" (ByVal pv As IntPtr)

    Private Const BIF_RETURNONLYFSDIRS As Short = 1
    Private Const BIF_DONTGOBELOWDOMAIN As Short = 2
    Private Const BIF_STATUSTEXT As Short = 4
    Private Const BIF_RETURNFSANCESTORS As Short = 8
    Private Const BIF_BROWSEFORCOMPUTER As Short = &H1000
    Private Const BIF_BROWSEFORPRINTER As Short = &H2000

    Private Const MAX_PATH As Short = 260

    '--- declarations end

    '-----------------------------------------------------------------
    ' Displays the Browse For Folder dialog. Returns the path to the
    ' selected folder, or nothing if no folder is selected or an invalid
    ' folder is returned from the dialog. If an exception is thrown, its
    ' message is shown and nothing is returned.
    '-----------------------------------------------------------------

    Public Function BrowseForFolder(ByRef dialog_title As String, ByRef frm As System.Windows.Forms.Form) As String

        Dim bi As BrowseInfo
        Dim ItemID As IntPtr
        Dim path As String
        Try
            'Set the browse dialog properties
            bi.hWndOwner = frm.Handle
            bi.pidlRoot = IntPtr.Zero 'Desktop Initially
            ' The shell writes the chosen item's display name into this buffer, so it must be
            ' preallocated.
            bi.sDisplayName = Space(MAX_PATH) 'Initialize result buffer
            bi.sTitle = dialog_title
            ' Only file-system folders can be confirmed, so virtual items such as Control Panel
            ' are rejected.
            bi.ulFlags = BIF_RETURNONLYFSDIRS

            ' No callback is used, so lParam is never read.
            bi.lpfn = IntPtr.Zero
            bi.lParam = IntPtr.Zero
            bi.iImage = 0

            'Display the browse dialog
            ItemID = SHBrowseForFolder(bi)

            'Allocate space to hold the returned string buffer
            path = New String(" "c, MAX_PATH)
            'Get the path to the selected folder, or set the result to nothing if an invalid path is returned.
            If SHGetPathFromIDList(ItemID, path) = 0 Then
                path = Nothing
            Else
                ' Strips the space padding that the API did not overwrite.
                path = path.Trim
            End If

            ' The shell allocates the ID list and the caller must free it. Freeing a zero ItemID
            ' after cancel does nothing.
            CoTaskMemFree(ItemID)

            Return path
        Catch ex As Exception
            ' The caller gets Nothing here, the same as on cancel.
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

End Module
