' Stands in for Microsoft Excel, which these machines lack: only what FormMain.DoGather calls.
' It reads the real workbook, .xlsx or .xls, through ExcelDataReader. On Windows with Excel,
' Excel's own reference takes this one's place.
Option Strict Off
Option Explicit On

''' <summary>
''' Found before Microsoft.VisualBasic's GetObject, which needs COM: binds, as Excel does, to the
''' workbook at PathName, opening it in the running Excel, or in a new one, if it is not open.
''' </summary>
Public Module ExcelGetObject
    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        Dim app As Excel.Application = If(Excel.Application.s_running, New Excel.Application)
        Dim wb As Excel.Workbook = app.Workbooks.Find(Function(w) String.Compare(w.m_path, PathName, True) = 0)
        If wb Is Nothing Then
            wb = New Excel.Workbook(PathName, app)
            app.Workbooks.Add(wb)
        End If
        Excel.Application.s_running = app
        app.m_active = wb
        Return wb
    End Function
End Module

Namespace Excel
    Public Class Workbook
        Public ReadOnly Application As Application
        Friend ReadOnly m_path As String
        Friend ReadOnly m_window As New Window
        Friend ReadOnly m_sheets As New Dictionary(Of String, Worksheet)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal path As String, ByVal app As Application)
            Application = app
            m_path = path
            ' The window is named after the file name, the part after the last backslash or slash.
            m_window.Name = path.Substring(path.Replace("/", "\").LastIndexOf("\") + 1)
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
                    m_sheets(reader.Name) = New Worksheet With {.m_rows = rows}
                Loop While reader.NextResult()
            End Using
        End Sub

        ''' <summary>Closes this workbook alone; nothing is saved here.</summary>
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            Application.Workbooks.Remove(Me)
            If Application.m_active Is Me Then Application.m_active = Application.Workbooks.LastOrDefault
        End Sub
    End Class

    Public Class Application
        Public Visible As Boolean
        Public DisplayAlerts As Boolean = True
        ''' <summary>The open workbooks; the active one is the one last bound.</summary>
        Public ReadOnly Workbooks As New List(Of Workbook)
        Friend m_active As Workbook
        ''' <summary>The running Excel that GetObject binds to, until it quits.</summary>
        Friend Shared s_running As Application

        Public ReadOnly Property Windows(ByVal Index As String) As Window
            Get
                Dim wb As Workbook = Workbooks.Find(Function(w) String.Compare(Index, w.m_window.Name, True) = 0)
                If wb Is Nothing Then Throw New ArgumentException("ウィンドウ " & Index & " はありません。")
                Return wb.m_window
            End Get
        End Property

        ''' <summary>The sheets of the active workbook.</summary>
        Public ReadOnly Property Sheets(ByVal Index As String) As Worksheet
            Get
                If Not m_active.m_sheets.ContainsKey(Index) Then Throw New ArgumentException("シート " & Index & " はありません。")
                Return m_active.m_sheets(Index)
            End Get
        End Property

        ''' <summary>Ends this Excel, closing every workbook open in it unsaved.</summary>
        Public Sub Quit()
            Workbooks.Clear()
            m_active = Nothing
            If s_running Is Me Then s_running = Nothing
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
