Option Strict Off
Option Explicit On 
Partial Public Class FormVersion

    ''' <summary>
    ''' InitializeComponent builds the designer's controls, so Label2 exists when Load writes "バージョン
    ''' " and the executing assembly's version into it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '    この呼び出しは、Windowsフォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    '   フォームのロードイベント
    Private Sub FormVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '   バージョンはアセンブリから読む
        Label2.Text = "バージョン " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
    End Sub

End Class
