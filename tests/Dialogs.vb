''' <summary>
''' Answers, as a user would, the modal dialogs that a job opens, one answer each in turn; a dialog
''' left without an answer is closed. Shown keeps each dialog's caption and, for a message box,
''' its text as "caption:text".
''' </summary>
Public Class Dialogs
    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly m_answers As Queue(Of Action(Of Form))
    Private ReadOnly m_seen As New HashSet(Of Form)
    Private m_error As Exception
    Private WithEvents m_timer As New Timer With {.Interval = 50}

    Public Shared ReadOnly Accept As Action(Of Form) = Sub(f) f.AcceptButton.PerformClick()

    Public Shared Function Run(ByVal job As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim d As New Dialogs(answers)
        d.m_timer.Start()
        Try
            job()
        Finally
            d.m_timer.Stop()
        End Try
        If d.m_error IsNot Nothing Then Throw New Exception("answer failed", d.m_error)
        Assert.Empty(d.m_answers)
        Return d.Shown
    End Function

    Private Sub New(ByVal answers() As Action(Of Form))
        m_answers = New Queue(Of Action(Of Form))(answers)
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible AndAlso m_seen.Add(f) Then
                ' Mono's message box keeps its text in this field.
                Dim text As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Shown.Add(f.Text & If(text Is Nothing, "", ":" & CStr(text.GetValue(f))))
                Try
                    If m_answers.Count = 0 Then f.Close() Else m_answers.Dequeue()(f)
                Catch ex As Exception
                    m_error = If(m_error, ex)
                    f.Close()
                End Try
            End If
        Next
    End Sub

    ''' <summary>A new empty folder.</summary>
    Public Shared Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>A shown main window whose file dialogs open in dir, as they do in StartupDirectory.</summary>
    Public Shared Function MainWindow(ByVal dir As String) As FormMain
        StartupDirectory = dir
        Dim f As New FormMain
        f.Show()
        Return f
    End Function

    ''' <summary>A shown main window on a project of these seven settings lines, opened by ファイル > 継続.</summary>
    Public Shared Function OpenProject(ByVal dir As String, ByVal ParamArray settings() As String) As FormMain
        File.WriteAllLines(Path.Combine(dir, "gather.info"), settings)
        Dim f As FormMain = MainWindow(dir)
        Run(Sub() f.MenuItem3.PerformClick(), Accept)
        Return f
    End Function

    ''' <summary>The path of a test workbook, with backslashes as workbook lists hold it.</summary>
    Public Shared Function Workbook(ByVal name As String) As String
        Return Path.Combine(Path.GetDirectoryName(GetType(Dialogs).Assembly.Location), "data", name).Replace("/", "\")
    End Function

    ''' <summary>Clicks a toolbar button as a user does.</summary>
    Public Shared Sub ClickToolBar(ByVal f As FormMain, ByVal index As Integer)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ToolBar1, {New ToolBarButtonClickEventArgs(f.ToolBar1.Buttons(index))})
    End Sub
End Class
