' Lets a FolderBrowserDialog be shown modal to a given owner window with extension syntax,
' returning its result unchanged.
Imports System.Runtime.CompilerServices

''' <summary>
''' フォルダ参照ダイアログを表示します。
''' </summary>
Public Module FolderBrowserLauncher

    ''' <summary>フォルダ参照ダイアログを owner のモーダル ダイアログとして表示します。</summary>
    <Extension()>
    Public Function ShowFolderBrowser(ByVal dlg As FolderBrowserDialog, ByVal owner As IWin32Window) As DialogResult
        Return dlg.ShowDialog(owner)
    End Function

End Module
