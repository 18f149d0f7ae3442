<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class JobTests
    ''' <summary>
    ''' Dialogs answers only modal forms, so this test expects stdMain.main to show the main window
    ''' modally and to return once the answer closes it.
    ''' </summary>
    <Fact> Public Sub StartShowsMainWindowWithClock()
        Dim shown = Dialogs.Run(Sub() stdMain.main(),
            Sub(w)
                Dim f = CType(w, FormMain)
                Assert.Equal({"ファイル(&F)", "集約(&G)", "ヘルプ(&H)"}, f.MainMenu1.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text))
                ' Toolbar buttons 0 to 3 start enabled; buttons 4 and 5, which other tests click
                ' for conditions and gathering, stay off until a project exists.
                Assert.Equal({True, True, True, True, False, False}, f.ToolBar1.Buttons.Cast(Of ToolBarButton).Select(Function(b) b.Enabled))
                Assert.Equal(Now.ToShortDateString, f.StatusBar1.Panels(2).Text)
                ' The clock is kept current: a cleared time comes back within a tick.
                f.StatusBar1.Panels(1).Text = ""
                ' The loop pumps messages for up to three seconds so the clock can refill panel 1;
                ' without DoEvents nothing else runs while this answer holds the UI thread.
                Dim until As Date = Now.AddSeconds(3)
                Do While f.StatusBar1.Panels(1).Text = "" AndAlso Now < until
                    Application.DoEvents()
                Loop
                Assert.Equal(Now.ToShortTimeString, f.StatusBar1.Panels(1).Text)
                f.Close()
            End Sub)
        ' The only dialog seen is the main window itself, so start-up raised no message box.
        Assert.Equal({"Excelファイルの回収"}, shown)
    End Sub

    <Fact> Public Sub NewProjectWritesDefaultsAndEnablesGather()
        Dim dir = Dialogs.NewFolder()
        Dim f = Dialogs.MainWindow(dir)
        Dialogs.Run(Sub() f.MenuItem2.PerformClick(), Dialogs.Accept)
        ' The settings lines run list, output, item count, sheet, column, row, direction; the
        ' defaults give count 0, column 1, row 1 and direction 0.
        Assert.Equal({"", "", "0", "", "1", "1", "0"}, File.ReadAllLines(Path.Combine(dir, "gather.info")))
        ' Once a project exists, New and Continue are off on both the menu and toolbar buttons 0
        ' and 1, while MenuItem6 and buttons 4 and 5 come on.
        Assert.False(f.MenuItem2.Enabled Or f.MenuItem3.Enabled Or f.ToolBar1.Buttons(0).Enabled Or f.ToolBar1.Buttons(1).Enabled)
        Assert.True(f.MenuItem6.Enabled And f.ToolBar1.Buttons(4).Enabled And f.ToolBar1.Buttons(5).Enabled)
        f.Close()
    End Sub

    <Fact> Public Sub ContinueListsTheWorkbooks()
        Dim dir = Dialogs.NewFolder()
        Dim list = Path.Combine(dir, "list.txt")
        File.WriteAllLines(list, {"\x\a.xlsx", "\x\b.xls"})
        ' Continue reads the list named on the first settings line; its paths need not exist for
        ' listing.
        File.WriteAllLines(Path.Combine(dir, "gather.info"), {list, "", "0", "", "1", "1", "0"})
        Dim f = Dialogs.MainWindow(dir)
        Dialogs.Run(Sub() Dialogs.ClickToolBar(f, 1), Dialogs.Accept)
        ' Each list line becomes one item, in file order.
        Assert.Equal({"\x\a.xlsx", "\x\b.xls"}, f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.False(f.MenuItem3.Enabled)
        Assert.True(f.ToolBar1.Buttons(5).Enabled)
        f.Close()
    End Sub

    <Fact> Public Sub ContinueReportsShortSettingsFile()
        Dim dir = Dialogs.NewFolder()
        ' With only two lines instead of seven, Continue shows a message box saying the settings
        ' file could not be read.
        File.WriteAllLines(Path.Combine(dir, "gather.info"), {"list.txt", "out.csv"})
        Dim f = Dialogs.MainWindow(dir)
        Dim shown = Dialogs.Run(Sub() f.MenuItem3.PerformClick(), Dialogs.Accept)
        Assert.Contains(shown, Function(s) s.Contains("集約の条件設定のファイルの読み込みができませんでした。"))
        f.Close()
    End Sub

    <Fact> Public Sub ConditionsSaveOnOkAndKeepOnCancel()
        Dim dir = Dialogs.NewFolder()
        Dim list = Path.Combine(dir, "list.txt")
        Dim out = Path.Combine(dir, "out.csv")
        Dim info = Path.Combine(dir, "gather.info")
        File.WriteAllLines(list, {"\x\a.xlsx", "\x\b.xlsx", "\x\c.xls"})
        Dim f = Dialogs.MainWindow(dir)
        Dialogs.Run(Sub() f.MenuItem2.PerformClick(), Dialogs.Accept)
        Dim fields = Function(c As FormCondition) {c.TextBox1.Text, c.TextBox2.Text, c.TextBox3.Text, c.TextBox4.Text, c.TextBox5.Text, c.TextBox6.Text}
        Dim shown = Dialogs.Run(Sub() f.MenuItem10.PerformClick(),
            Sub(w)
                Dim c = CType(w, FormCondition)
                ' TextBox3 holds the row and TextBox4 the column, so the defaults show as 1 and 1,
                ' with count 0 in TextBox5.
                Assert.Equal({"", "", "1", "1", "0", ""}, fields(c))
                Assert.False(c.RadioButton1.Checked Or c.RadioButton2.Checked)
                c.TextBox1.Text = list : c.TextBox2.Text = "Sheet1" : c.TextBox3.Text = "2" : c.TextBox4.Text = "3"
                c.TextBox5.Text = "4" : c.RadioButton2.Checked = True : c.TextBox6.Text = out
                c.Button1.PerformClick()
            End Sub)
        Assert.Equal({"集約の条件"}, shown)
        ' The entered row 2, column 3 and count 4 are saved in the order count, sheet, column,
        ' row, with direction 2 from RadioButton2.
        Dim saved = {list, out, "4", "Sheet1", "3", "2", "2"}
        Assert.Equal(saved, File.ReadAllLines(info))
        Assert.Equal(3, f.ListView1.Items.Count)
        ' Opened again it shows what was saved; cancel after a change keeps it.
        Dialogs.Run(Sub() Dialogs.ClickToolBar(f, 4),
            Sub(w)
                Dim c = CType(w, FormCondition)
                Assert.Equal({list, "Sheet1", "2", "3", "4", out}, fields(c))
                Assert.True(c.RadioButton2.Checked)
                c.TextBox2.Text = "Other"
                c.Button2.PerformClick()
            End Sub)
        Assert.Equal(saved, File.ReadAllLines(info))
        ' Cancel leaves the shared g_ values unchanged as well as the file.
        Assert.Equal("Sheet1", g_readSheet)
        f.Close()
    End Sub

    <Fact> Public Sub GatherAlongRowAndDownColumn()
        Dim dir = Dialogs.NewFolder()
        Dim list = Path.Combine(dir, "list.txt")
        Dim out = Path.Combine(dir, "out.csv")
        File.WriteAllLines(list, {Dialogs.Workbook("a.xlsx"), Dialogs.Workbook("b.xlsx"), Dialogs.Workbook("c.xls")})
        ' A workbook that the user has open in Excel stays open.
        File.Copy(Dialogs.Workbook("a.xlsx"), Path.Combine(dir, "mine.xlsx"))
        ' Opens mine.xlsx in the running Excel, as a workbook the user already has open.
        Dim mine As Excel.Workbook = GetObject(Path.Combine(dir, "mine.xlsx"))
        ' With 3 items from Sheet1 starting at row 2, column 2, each workbook gives one line of
        ' three cells, read rightward for direction 1 and downward for 2; a value holding a comma
        ' and quotes is written quoted with its quotes doubled, and an empty cell becomes an empty
        ' field.
        For Each c In {("1", {"1,2,3", """x, """"y"""""",2.5,3", "100,200,300"}), ("2", {"1,4,7", """x, """"y"""""",10,20", "100,400,"})}
            Dim f = Dialogs.OpenProject(dir, list, out, "3", "Sheet1", "2", "2", c.Item1)
            Dim shown = Dialogs.Run(Sub() Dialogs.ClickToolBar(f, 5))
            Assert.Equal({"メッセージ:集約は終了しました。"}, shown)
            Assert.Equal(c.Item2, File.ReadAllLines(out))
            f.Close()
        Next
        ' The running Excel holds only mine, so the gather closed each workbook it opened and did
        ' not quit Excel.
        Assert.Equal({mine}, mine.Application.Workbooks)
        ' Quitting clears the running Excel, so later tests bind to a new one.
        mine.Application.Quit()
    End Sub

    <Fact> Public Sub GatherStopsWithItsMessage()
        Dim dir = Dialogs.NewFolder()
        Dim list = Path.Combine(dir, "list.txt")
        Dim out = Path.Combine(dir, "out.csv")
        File.WriteAllLines(list, {Dialogs.Workbook("a.xlsx"), Dialogs.Workbook("b.xlsx")})
        Dim missing = Path.Combine(dir, "missing.txt")
        File.WriteAllLines(missing, {Dialogs.Workbook("a.xlsx"), Dialogs.Workbook("none.xlsx")})
        File.Copy(Dialogs.Workbook("a.xlsx"), Path.Combine(dir, "mine.xlsx"))
        Dim mine As Excel.Workbook = GetObject(Path.Combine(dir, "mine.xlsx"))
        For Each c In {({"", out, "3", "Sheet1", "2", "2", "1"}, "確認:集約する対象のファイルが指定されていません。"),
                       ({out & ".none", out, "3", "Sheet1", "2", "2", "1"}, "確認:集約する対象のファイルがありません。"),
                       ({list, out, "3", "", "2", "2", "1"}, "確認:対象のシート名が指定されていません。"),
                       ({list, out, "3", "Sheet1", "2", "0", "1"}, "確認:転記開始位置の行が指定されていません。"),
                       ({list, out, "3", "Sheet1", "x", "2", "1"}, "確認:転記開始位置の列が指定されていません。"),
                       ({list, out, "", "Sheet1", "2", "2", "1"}, "確認:転記項目数が指定されていません。"),
                       ({list, "", "3", "Sheet1", "2", "2", "1"}, "確認:出力ファイルが指定されていません。"),
                       ({list, Path.Combine(dir, "none", "out.csv"), "3", "Sheet1", "2", "2", "1"}, "ファイルオープンエラー:出力ファイルを開けませんでした。"),
                       ({missing, out, "3", "Sheet1", "2", "2", "1"}, "オブジェクト作成エラー:Excelオブジェクトの作成に失敗しました。"),
                       ({list, out, "3", "Sheet2", "2", "2", "1"}, "オブジェクト作成エラー:シートの探索に失敗しました。")}
            ' Each case breaks one setting; a number line that is 0 or non-numeric, such as row 0
            ' or column x, is reported as not given, and each stop shows exactly one box starting
            ' with its caption and message.
            Dim f = Dialogs.OpenProject(dir, c.Item1)
            Dim shown = Dialogs.Run(Sub() f.MenuItem7.PerformClick())
            Assert.StartsWith(c.Item2, Assert.Single(shown))
            f.Close()
        Next
        ' A stop keeps the lines written before it.
        Assert.Equal({"99,,"}, File.ReadAllLines(out))
        ' Even after a failed open or a missing sheet, the user's workbook is the only one left
        ' open.
        Assert.Equal({mine}, mine.Application.Workbooks)
        mine.Application.Quit()
    End Sub

    <Fact> Public Sub VersionShowsNameAndAssemblyVersion()
        Dim f = Dialogs.MainWindow(Dialogs.NewFolder())
        Dim shown = Dialogs.Run(Sub() f.MenuItem9.PerformClick(),
            Sub(w)
                Dim v = CType(w, FormVersion)
                Assert.Equal("Excelファイルの回収", v.Label1.Text)
                Assert.Equal("バージョン " & GetType(FormMain).Assembly.GetName.Version.ToString, v.Label2.Text)
                v.Button1.PerformClick()
            End Sub)
        Assert.Equal({"バージョン情報"}, shown)
        Assert.True(f.Visible)
        f.Close()
    End Sub

    <Fact> Public Sub ExitFromMenuAndToolBar()
        ' Both exits, menu item 5 and toolbar button 2, close and dispose the main window.
        For Each quit As Action(Of FormMain) In {Sub(f As FormMain) f.MenuItem5.PerformClick(), Sub(f As FormMain) Dialogs.ClickToolBar(f, 2)}
            Dim w = Dialogs.MainWindow(Dialogs.NewFolder())
            quit(w)
            Assert.True(w.IsDisposed)
        Next
    End Sub
End Class
