' Startup entry: it refuses to run a second copy, records the program's folder in
' StartupDirectory, then shows FormMain modally, so main returns once that form is closed.
Option Strict On
Option Explicit On 

Imports System.Diagnostics

Module stdMain
    Public StartupDirectory As String

    Sub main()
        Dim objForm As FormMain

        '２重起動のチェック
        Dim strModuleName As String = Process.GetCurrentProcess.ProcessName
        Dim ps As System.Diagnostics.Process() ' ／／ 起動しているアプリの数
        ps = System.Diagnostics.Process.GetProcessesByName(strModuleName)
        ' The list includes this process, so an upper bound above 0 means another copy with the
        ' same name is running.
        If UBound(ps) > 0 Then
            MessageBox.Show("2重起動はできません。", "起動時エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else


            ' プログラムが配置されているフォルダをStartUpDirectotyに設定
            Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            Dim path As String = asm.Location
            Dim fname As String, ext As String
            ' Only the folder is kept, without a trailing backslash: C:\app\tool.exe gives C:\app.
            SeparateFromFullPath(path, StartupDirectory, fname, ext)

            ' メイン・フォームを起動
            objForm = New FormMain
            objForm.ShowDialog()

        End If
    End Sub
End Module
