' Stands in for Microsoft Excel, which these machines lack: only what FormMain.DoGather calls.
' It reads the real workbook, .xlsx or .xls, through ExcelDataReader. On Windows with Excel,
' Excel's own reference takes this one's place.
Option Strict Off
Option Explicit On

''' <summary>
''' Found before Microsoft.VisualBasic's GetObject, which needs COM: opens the workbook at PathName.
''' </summary>
Public Module ExcelGetObject
    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        Return New Excel.Workbook(PathName)
    End Function
End Module

Namespace Excel
    Public Class Workbook
        Public ReadOnly Application As Application

        Public Sub New(ByVal path As String)
            Application = New Application
            Application.m_window = New Window
            ' The window is named after the file name, the part after the last backslash or slash.
            Application.m_window.Name = path.Substring(path.Replace("/", "\").LastIndexOf("\") + 1)
            Using stream As Stream = File.OpenRead(path), reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim rows As New List(Of Object())
                    Do While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        For i As Integer = 0 To reader.FieldCount - 1
                            row(i) = reader.GetValue(i)
                        Next
                        rows.Add(row)
                    Loop
                    Application.m_sheets(reader.Name) = New Worksheet With {.m_rows = rows}
                Loop While reader.NextResult()
            End Using
        End Sub
    End Class

    Public Class Application
        Public Visible As Boolean
        Public DisplayAlerts As Boolean = True
        Friend m_window As Window
        Friend m_sheets As New Dictionary(Of String, Worksheet)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Property Windows(ByVal Index As String) As Window
            Get
                If String.Compare(Index, m_window.Name, True) <> 0 Then Throw New ArgumentException("ウィンドウ " & Index & " はありません。")
                Return m_window
            End Get
        End Property

        Public ReadOnly Property Sheets(ByVal Index As String) As Worksheet
            Get
                If Not m_sheets.ContainsKey(Index) Then Throw New ArgumentException("シート " & Index & " はありません。")
                Return m_sheets(Index)
            End Get
        End Property

        Public Sub Quit()
            m_sheets.Clear()
        End Sub
    End Class

    Public Class Window
        Public Name As String
        Public Visible As Boolean
    End Class

    Public Class Worksheet
        Friend m_rows As List(Of Object())

        ''' <summary>
        ''' 1-based, at the sheet's own positions; a cell past the used range is empty.
        ''' </summary>
        Public ReadOnly Property Cells(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Get
                Dim r As New Range
                If RowIndex <= m_rows.Count AndAlso ColumnIndex <= m_rows(RowIndex - 1).Length Then
                    r.Value = m_rows(RowIndex - 1)(ColumnIndex - 1)
                End If
                Return r
            End Get
        End Property
    End Class

    Public Class Range
        Public Value As Object
    End Class
End Namespace
