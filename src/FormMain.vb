' Runs a batch copy of Excel cell values into one text file. The user first creates or opens a
' project, then edits the copy conditions in a FormCondition dialog, then runs the copy. The copy
' opens each workbook named in a list file, reads a fixed number of cells from a named sheet, and
' writes them as one comma-joined line per workbook. The conditions live in shared g_ fields:
' OpenProject loads them, SetGatherInfo edits and saves them, and DoGather reads them. Menu and
' toolbar enabling keeps that order, and Option Strict Off lets the late-bound Excel calls
' compile.
Option Strict Off
Option Explicit On 
Partial Public Class FormMain

    Public Sub New()
        MyBase.New()

        '    この呼び出しは、Windowsフォーム デザイナで必要です。
        InitializeComponent()

        '    InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

    Private Sub RedrawStatusBar()
        ' Called at load and on every Timer1 tick; panels 1 and 2 hold time and date, while panel
        ' 0 is left for the workbook path DoGather is processing.
        StatusBar1.Panels(1).Text = Now.ToShortTimeString
        StatusBar1.Panels(2).Text = Now.ToShortDateString
    End Sub

    Private Function OpenNewProject() As Boolean
        Dim filename As String
        ' The same pattern serves as the dialog's default file name and as its only filter entry.
        Const filter As String = g_myfilename

        '   ファイル保存ダイアログボックス描画
        SaveFileDialog1.FileName = filter
        SaveFileDialog1.InitialDirectory = StartupDirectory
        SaveFileDialog1.Filter = "project files |" & filter
        SaveFileDialog1.FilterIndex = 1

        '   ダイアログボックスから指定されたファイルを取得
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            filename = SaveFileDialog1.FileName
        End If

        ' On cancel filename is never assigned, and VB compares Nothing equal to "", so a cancel
        ' ends here with False.
        If filename = "" Then
            OpenNewProject = False
            Exit Function
        End If

        '   初期ファイルを作成(空のgather.info)
        SetInitialFile(filename)

        ' Once a project exists, the create and open commands (MenuItem2, MenuItem3, toolbar 0 and
        ' 1) are disabled and MenuItem6 with toolbar 4 (conditions) and 5 (gather) are enabled.
        MenuItem2.Enabled = False
        MenuItem3.Enabled = False
        ToolBar1.Buttons(0).Enabled = False
        ToolBar1.Buttons(1).Enabled = False
        MenuItem6.Enabled = True
        ToolBar1.Buttons(4).Enabled = True
        ToolBar1.Buttons(5).Enabled = True

    End Function
    Private Function OpenProject() As Boolean
        Dim filename As String
        Const filter As String = g_myfilename

        '   ファイル読み込みダイアログボックス描画
        OpenFileDialog1.FileName = filter
        OpenFileDialog1.InitialDirectory = StartupDirectory
        OpenFileDialog1.Filter = "project files |" & filter
        OpenFileDialog1.FilterIndex = 1

        '   ダイアログボックスから指定されたファイルを取得
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            filename = OpenFileDialog1.FileName
        End If

        If filename = "" Then
            OpenProject = False
            Exit Function
        End If

        '   読み込み
        ReadSettedData(filename)

        '   表示
        If g_filelist <> "" Then
            ' The list is shown only when ReadSettedData left a name in g_filelist and Dir$ finds
            ' that file; otherwise the list view keeps its previous rows.
            If Dir$(g_filelist, FileAttribute.Normal) <> "" Then
                Dim buf As String
                ListView1.Items.Clear()
                ' File number 1 is also used by DoGather, so it is closed before returning; each
                ' line of the list file becomes one row, one workbook path.
                FileOpen(1, g_filelist, OpenMode.Input)
                Do While Not EOF(1)
                    buf = LineInput(1)
                    ListView1.Items.Add(buf)
                Loop
                FileClose(1)
                ListView1.Refresh()
            End If
        End If

        MenuItem2.Enabled = False
        MenuItem3.Enabled = False
        ToolBar1.Buttons(0).Enabled = False
        ToolBar1.Buttons(1).Enabled = False
        MenuItem6.Enabled = True
        ToolBar1.Buttons(4).Enabled = True
        ToolBar1.Buttons(5).Enabled = True


    End Function
    ''' <summary>
    ''' The dialog works on copies of the g_ fields, so editing and then cancelling leaves the
    ''' current project untouched.
    ''' </summary>
    Private Sub SetGatherInfo()
        Dim conditionForm As New FormCondition

        With conditionForm
            .m_filelist = g_filelist
            .m_readSheet = g_readSheet
            .m_readRow = g_readRow
            .m_readCol = g_readCol
            .m_itemNo = g_itemNo
            .m_readDirection = g_readDirection
            .m_outFile = g_outFile
            .ShowDialog()
            ' Only a retCode of 1 copies the values back, saves them and reloads the list; any
            ' other value discards the dialog's edits.
            If .retCode = 1 Then
                g_filelist = .m_filelist
                g_readSheet = .m_readSheet
                g_readRow = .m_readRow
                g_readCol = .m_readCol
                g_itemNo = .m_itemNo
                g_readDirection = .m_readDirection
                g_outFile = .m_outFile

                '   保存
                SaveSettedData()

                '   表示
                If g_filelist <> "" Then
                    ' Reloads the list so a changed list file shows at once, using the same steps
                    ' as OpenProject.
                    If Dir$(g_filelist, FileAttribute.Normal) <> "" Then
                        Dim buf As String
                        ListView1.Items.Clear()
                        FileOpen(1, g_filelist, OpenMode.Input)
                        Do While Not EOF(1)
                            buf = LineInput(1)
                            ListView1.Items.Add(buf)
                        Loop
                        FileClose(1)
                        ListView1.Refresh()
                    End If
                End If

            End If
        End With

    End Sub


    ''' <summary>
    ''' Checks every setting, then for each path in the list file reads itemNo cells from one
    ''' workbook and writes one output line; any failure stops the whole run.
    ''' </summary>
    Private Sub DoGather()
        Dim i As Integer
        Dim itemNo As Integer

        ' Checks run in this order and the first failure returns before any file is opened.
        If g_filelist = "" Then
            MessageBox.Show("集約する対象のファイルが指定されていません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Dir$(g_filelist, FileAttribute.Normal) = "" Then
            MessageBox.Show("集約する対象のファイルがありません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If g_readSheet = "" Then
            MessageBox.Show("対象のシート名が指定されていません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The settings are read through Val, which gives 0 for blank or non-numeric text, so each of
        ' these checks rejects such values as well as an actual 0.
        If g_readRow = 0 Then
            MessageBox.Show("転記開始位置の行が指定されていません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If g_readCol = 0 Then
            MessageBox.Show("転記開始位置の列が指定されていません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If g_itemNo = 0 Then
            MessageBox.Show("転記項目数が指定されていません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If g_outFile = "" Then
            MessageBox.Show("出力ファイルが指定されていません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim readSheet As String
        Dim readRow As Integer
        Dim readCol As Integer
        Dim rowDirection As Integer
        Dim colDirection As Integer
        Dim wb As Excel.Workbook
        Dim buf As String
        Dim outLine As String
        Dim dirname As String
        Dim fname As String
        Dim extname As String

        '   転記設定の保存
        readSheet = g_readSheet
        readRow = g_readRow
        readCol = g_readCol
        '   行列の加算方向
        If g_readDirection = 1 Then
            rowDirection = 0
            colDirection = 1
        Else
            rowDirection = 1
            colDirection = 0
        End If

        '   入力ファイルのオープン
        FileOpen(1, g_filelist, OpenMode.Input)
        '   出力ファイルのオープン
        Try
            ' Output mode replaces any existing file; if opening fails, the already open input
            ' file 1 is closed before leaving.
            FileOpen(2, g_outFile, OpenMode.Output)
        Catch ex As Exception
            MessageBox.Show("出力ファイルを開けませんでした。処理は中断します。" & vbCrLf & ex.Message, _
                "ファイルオープンエラー", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            FileClose(1)
            Exit Sub
        End Try

        '   項目数の取得
        itemNo = g_itemNo

        '   各ファイルのオープン
        Do While Not EOF(1)
            ' Each line is taken as the full path of one workbook.
            buf = LineInput(1)

            '   ファイル名とパスの分離
            SeparateFromFullPath(buf, dirname, fname, extname)

            '   表示
            StatusBar1.Panels(0).Text = buf

            '   Workobject作成
            Try
                ' GetObject with a path returns the workbook from that file through COM. The
                ' window is then looked up by the name built from fname and extname, so a mismatch
                ' there also lands in the Catch and ends the run.
                wb = GetObject(buf)
                wb.Application.Visible = True
                wb.Application.Windows(fname & "." & extname).Visible = True
            Catch ex As Exception
                MessageBox.Show("Excelオブジェクトの作成に失敗しました。環境をチェックしてください。処理は中断します。" & vbCrLf & ex.Message, _
                    "オブジェクト作成エラー", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
                FileClose(1)
                FileClose(2)
                Exit Sub
            End Try

            '   該当ファイルに初期位置を設定
            readCol = g_readCol
            readRow = g_readRow

            '   データ値の読み込み
            outLine = ""
            ' A comma goes before every item but the first, so itemNo 3 gives "a,b,c"; each cell
            ' value passes through PackData first.
            For i = 1 To itemNo
                '   区切り文字の挿入
                If i = 1 Then
                Else
                    outLine = outLine & ","
                End If

                ' Any read failure, such as a sheet name the workbook lacks, ends the whole run;
                ' lines already written for earlier workbooks stay in the output file once file 2
                ' is closed.
                Try
                    '   データ値の読み込み
                    outLine = outLine & PackData(wb.Application.Sheets(readSheet).Cells(readRow, readCol).value)
                Catch ex As Exception
                    MessageBox.Show("シートの探索に失敗しました。シート名をチェックしてください。処理は中断します。" & vbCrLf & ex.Message, _
                        "オブジェクト作成エラー", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
                    FileClose(1)
                    FileClose(2)
                    ' Only this workbook is closed, unsaved; Excel quits only when no other workbook
                    ' is open in it, with alerts off so that it does not ask to save.
                    With wb.Application
                        wb.Close(False)
                        If .Workbooks.Count = 0 Then
                            .DisplayAlerts = False
                            .Quit()
                        End If
                    End With
                    wb = Nothing
                    Exit Sub
                End Try

                '   初期位置の加算
                readCol = readCol + colDirection
                readRow = readRow + rowDirection

            Next

            '   データ値を出力ファイルに書き込み
            PrintLine(2, outLine)

            '   Excelオブジェクトの破棄
            '   このブックだけを保存せずに閉じ、他のブックが開いていなければExcelを終了
            With wb.Application
                wb.Close(False)
                If .Workbooks.Count = 0 Then
                    .DisplayAlerts = False '保存確認を表示しない
                    .Quit()
                End If
            End With
            ' Drops the reference before the next path is opened, so no workbook object outlives
            ' its loop pass.
            wb = Nothing

        Loop

        '   入力ファイルのクローズ
        FileClose(1)
        '   出力ファイルのクローズ
        FileClose(2)

        ' Reached only when every listed workbook was read; panel 0 is then cleared of the last
        ' path.
        MessageBox.Show("集約は終了しました。", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Information)
        StatusBar1.Panels(0).Text = ""

    End Sub

    '   フォームのロードイベント
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Gather commands start disabled and are enabled only by OpenNewProject or OpenProject.
        ListView1.Columns.Add("集約対象のファイル名", 600, HorizontalAlignment.Left)
        MenuItem6.Enabled = False
        ToolBar1.Buttons(4).Enabled = False
        ToolBar1.Buttons(5).Enabled = False

        StatusBar1.Panels(0).Text = ""
        RedrawStatusBar()

    End Sub

    '   タイマーのインターバルイベント
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        RedrawStatusBar()
    End Sub


    ''' <summary>
    ''' Each menu handler mirrors a toolbar button: MenuItem2 is button 0, MenuItem3 is 1, MenuItem5
    ''' is 2, MenuItem10 is 4 and MenuItem7 is 5.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        OpenNewProject()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Dispatch is by button position: 0 create, 1 open, 2 close, 4 conditions, 5 gather; other
        ' positions do nothing.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                OpenNewProject()
            Case 1
                OpenProject()
            Case 2
                Me.Close()
            Case 4
                SetGatherInfo()
            Case 5
                DoGather()
        End Select
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        OpenProject()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Me.Close()
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        SetGatherInfo()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        DoGather()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        ' Shown modally; the form holds no state, so a fresh instance is made on each click.
        Dim versionForm As New FormVersion

        '   バージョン情報
        versionForm.ShowDialog()
    End Sub

End Class
