' Shared helpers: Win32 declarations for Sleep, ShellExecute and the shell's special-folder
' lookup, two structures pairing two sheet values, and routines that ask the user for an Excel
' file, find the desktop folder and cut a path down to its file name. fileOpenDialog uses the
' CommonDialog1Open dialog on formMain, so that form must exist when it is called.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Module moduleCommon

    Public Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Int32)

    Private Declare Ansi Function SHGetSpecialFolderPath Lib "Shell32" Alias "SHGetSpecialFolderPathA" (ByVal hWnd As Integer, ByVal lpPath As String, ByVal nFolder As Integer, ByVal fCreate As Boolean) As Boolean
    Private Const CSIDL_COMMON_DESKTOPDIRECTORY As Short = &H19S
    Private Const CSIDL_DESKTOPDIRECTORY As Integer = &H10

    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    '************************************
    '★シートネームを入れる構造体（文字列配列）(文字列）
    Structure diffsheetname_type
        Dim sheet1 As String
        Dim sheet2 As String
    End Structure
    Structure diffsheetno_type
        Dim sheet1 As Short
        Dim sheet2 As Short
        Dim sheetName As String ' #2013
    End Structure


    Public Function fileOpenDialog(ByRef getfile As String) As Boolean

        Const extstr As String = "Excelﾌｧｲﾙ (*.xls)|*.xls"

        On Error GoTo Err_proce
        ' The result is True only once a file is chosen; a cancel (error 32755) or any other error
        ' leaves it False.


        With formMain.CommonDialog1Open
            .Filter = extstr
            .FilterIndex = 4
            ' Any result other than OK jumps to Err_proce through the raised error, so getfile
            ' keeps its old value.
            If .ShowDialog() <> DialogResult.OK Then Err.Raise(32755)
            getfile = .FileName
            fileOpenDialog = True
        End With
        Exit Function

Err_proce:
        If Err.Number = 32755 Then
            fileOpenDialog = False
            Exit Function
        End If
    End Function

    Public Function GetDesktopDir() As String
        ' The fixed 256-character buffer is handed to the API to fill, and the path is its text
        ' before the first Chr(0).
        Dim szPath As New VB6.FixedLengthString(256)
        Dim returnString As String
        Dim nullChar As Short

        ' If the call fails, returnString is never set, so the function returns Nothing.
        If SHGetSpecialFolderPath(0, szPath.Value, CSIDL_DESKTOPDIRECTORY, False) = True Then

            nullChar = InStr(szPath.Value, Chr(0))
            returnString = Left(szPath.Value, nullChar - 1)
        End If

        GetDesktopDir = returnString
    End Function
    Public Function getFileName(ByRef filePath As String) As String
        ' Returns the text after the last "\" or "/", e.g. "C:\work\a.xls" and "/tmp/in/a.xls" give
        ' "a.xls"; with neither the whole string is returned.
        getFileName = Mid(filePath, Math.Max(InStrRev(filePath, "\"), InStrRev(filePath, "/")) + 1)
    End Function

End Module
