Option Strict Off
Option Explicit On 
Partial Public Class FormCondition
    '   集約の条件(stdGatherInfo の g_ の値を受け渡す)
    Public m_filelist As String
    Public m_outFile As String
    Public m_readSheet As String
    Public m_itemNo As Integer
    Public m_readCol As Integer
    Public m_readRow As Integer
    Public m_readDirection As Integer
    '   1:OK それ以外:キャンセル
    Public retCode As Integer

    Public Sub New()
        MyBase.New()

        '    この呼び出しは、Windowsフォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    '   フォームのロードイベント
    Private Sub FormCondition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reset on every load, so closing by Cancel or by the window's close box leaves 0; only
        ' the OK handler sets it to 1.
        retCode = 0
        TextBox1.Text = m_filelist
        TextBox2.Text = m_readSheet
        TextBox3.Text = m_readRow.ToString
        TextBox4.Text = m_readCol.ToString
        TextBox5.Text = m_itemNo.ToString
        '   転記方向 1:行方向 2:列方向 0:未定
        RadioButton1.Checked = (m_readDirection = 1)
        ' A direction of 0, or any value other than 1 and 2, leaves both buttons unchecked.
        RadioButton2.Checked = (m_readDirection = 2)
        TextBox6.Text = m_outFile
    End Sub

    '   ＯＫボタン
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        m_filelist = TextBox1.Text
        m_readSheet = TextBox2.Text
        ' Val reads only the leading number, so empty or non-numeric text becomes 0; for example,
        ' "x" gives 0 and "2a" gives 2.
        m_readRow = Val(TextBox3.Text)
        m_readCol = Val(TextBox4.Text)
        m_itemNo = Val(TextBox5.Text)
        If RadioButton1.Checked Then
            m_readDirection = 1
        ElseIf RadioButton2.Checked Then
            m_readDirection = 2
        Else
            m_readDirection = 0
        End If
        m_outFile = TextBox6.Text
        ' Cancel writes nothing back, so the fields keep the values set before the form was shown;
        ' retCode 1 marks that they now hold the edits.
        retCode = 1
        Me.Close()
    End Sub

    '   キャンセルボタン
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
