' Keeps the gathering settings in module-level globals and stores them in a text file as seven
' lines in a fixed order: file list, output file, item number, sheet, column, row and direction.
' SetInitialFile resets them and writes the file, and ReadSettedData must read back in the same
' order that SaveSettedData writes.
Option Strict Off
Option Explicit On 

Imports System

Module stdGatherInfo
    Public Const g_myfilename = "gather.info"
    Public g_myPathName As String
    Public g_filelist As String
    Public g_outFile As String
    Public g_itemNo As Integer
    Public g_readSheet As String
    Public g_readCol As Integer
    Public g_readRow As Integer
    Public g_readDirection As Integer
    Public Sub SetInitialFile(ByVal tname As String)
        g_myPathName = tname
        g_filelist = ""
        g_outFile = ""
        g_itemNo = 0
        g_readSheet = ""
        g_readCol = 1
        g_readRow = 1
        g_readDirection = 0                 ' 未定

        SaveSettedData()
    End Sub

    Public Sub SaveSettedData()
        ' Uses file number 1, so no other file may be open under that number, and Output mode
        ' replaces any existing content.
        FileOpen(1, g_myPathName, OpenMode.Output)
        PrintLine(1, g_filelist)
        PrintLine(1, g_outFile)
        PrintLine(1, g_itemNo.ToString)
        PrintLine(1, g_readSheet)
        PrintLine(1, g_readCol.ToString)
        PrintLine(1, g_readRow.ToString)
        PrintLine(1, g_readDirection.ToString)
        FileClose(1)
    End Sub

    Public Sub ReadSettedData(ByVal tname As String)
        g_myPathName = tname
        FileOpen(1, g_myPathName, OpenMode.Input)
        ' On a short file the message is shown and the values read so far are kept. Val turns
        ' non-numeric lines into 0, and a missing file fails at FileOpen, outside this Try.
        Try
            g_filelist = LineInput(1)
            g_outFile = LineInput(1)
            g_itemNo = Val(LineInput(1))
            g_readSheet = LineInput(1)
            g_readCol = Val(LineInput(1))
            g_readRow = Val(LineInput(1))
            g_readDirection = Val(LineInput(1))
        Catch ex As Exception
            MsgBox("集約の条件設定のファイルの読み込みができませんでした。" + VbCrLf + ex.Message)
        End Try
        FileClose(1)
    End Sub
End Module
