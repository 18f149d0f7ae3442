''' <summary>
''' Calls the shared helpers directly. GetParmListFromTextData splits a CSV line, keeping quoted
''' commas, leaving doubled quotes inside a field as written, trimming leading but not trailing
''' spaces, and returning nothing for an empty line and no field after a trailing comma. PackData
''' quotes a value that holds a comma, a quote or a line feed, doubling its quotes.
''' SeparateFromFullPath splits a path into folder, name and extension as the cases show, leaving
''' forward slashes in the name. SaveSettedData writes the seven g_ settings in a fixed order;
''' ReadSettedData reads them back and turns a non-numeric count line into 0.
''' </summary>
Public Class RuleTests
    <Fact> Public Sub CsvHelpersDoAsTheirCommentsSay()
        Dim split = Function(s As String) GetParmListFromTextData(s).Cast(Of String).ToArray()
        Assert.Equal({"a", "b,c"}, split("a,""b,c"""))
        Assert.Empty(split(""))
        Assert.Equal({"", "a""""b", "c "}, split(",""a""""b"",  c "))
        Assert.Equal({"a", "b"}, split("a,b,"))
        Assert.Equal("""a,b""", PackData("a,b"))
        Assert.Equal("""a""""b""", PackData("a""b"))
        Assert.Equal("""a" & vbLf & "b""", PackData("a" & vbLf & "b"))
    End Sub

    <Fact> Public Sub SeparateFromFullPathSplitsAtLastDotThenBackslash()
        For Each c In {({"C:\dir\a.xls"}, {"C:\dir", "a", "xls"}), ({"a.txt"}, {"", "a", "txt"}),
                       ({"C:a.xls"}, {"C:", "a", "xls"}), ({"\a."}, {"", "a", ""}),
                       ({"C:\dir\"}, {"C:\dir", "", ""}), ({"/tmp/a.xlsx"}, {"", "/tmp/a", "xlsx"})}
            Dim d, n, x As String
            SeparateFromFullPath(c.Item1(0), d, n, x)
            Assert.Equal(c.Item2, {d, n, x})
        Next
    End Sub

    <Fact> Public Sub SettingsRoundTripInSaveOrder()
        g_myPathName = Path.Combine(Dialogs.NewFolder(), "gather.info")
        g_filelist = "list.txt" : g_outFile = "out.csv" : g_itemNo = 4 : g_readSheet = "Sheet1"
        g_readCol = 3 : g_readRow = 2 : g_readDirection = 1
        SaveSettedData()
        Assert.Equal({"list.txt", "out.csv", "4", "Sheet1", "3", "2", "1"}, File.ReadAllLines(g_myPathName))
        g_itemNo = 0 : g_readCol = 0 : g_readRow = 0 : g_readDirection = 0 : g_readSheet = ""
        ReadSettedData(g_myPathName)
        Assert.Equal({"Sheet1", "4", "3", "2", "1"}, {g_readSheet, g_itemNo.ToString, g_readCol.ToString, g_readRow.ToString, g_readDirection.ToString})
        ' A non-numeric number line reads as 0.
        File.WriteAllLines(g_myPathName, {"list.txt", "out.csv", "many", "Sheet1", "3", "2", "1"})
        ReadSettedData(g_myPathName)
        Assert.Equal(0, g_itemNo)
    End Sub
End Class
