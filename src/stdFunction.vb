' Helpers for splitting a Windows path into folder, name and extension, and for turning one line
' of comma-separated text into a Collection of items and back. GetParmListFromTextData splits on
' commas outside quotes and passes each piece through myTrim, which drops leading blanks and then
' one enclosing pair of quotes via myQtrim. PackData quotes a value so that this splitter keeps it
' as one item.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic

Module stdFunction
    ''' <summary>
    ''' Scans from the right for the last dot, takes everything after it as extname and cuts it off,
    ''' then scans the rest for the last backslash. For C:\dir\file.txt the dot at 12 gives txt, and
    ''' the remaining C:\dir\file has its backslash at 7, so fname is file and dirname is C:\dir,
    ''' with no trailing backslash.
    ''' </summary>
    Public Sub SeparateFromFullPath(ByVal fullpath As String, ByRef dirname As String, ByRef fname As String, ByRef extname As String)
        Dim i As Integer
        Dim vDot As Integer, vBackslash As Integer
        Dim slen As Integer = Len(fullpath)
        dirname = ""
        fname = ""
        extname = ""
        vDot = 0
        For i = slen To 1 Step -1
            If Mid(fullpath, i, 1) = "." Then
                vDot = i
                Exit For
            End If
        Next i
        If vDot <> 0 Then
            If vDot <> slen Then
                extname = Mid(fullpath, vDot + 1, slen - vDot)
            End If
            slen = vDot - 1
            fullpath = Mid(fullpath, 1, slen)
        End If
        vBackslash = 0
        For i = slen To 1 Step -1
            If Mid(fullpath, i, 1) = "\" Then
                vBackslash = i
                Exit For
            End If
        Next i
        ' With no backslash, a leading drive letter and colon become dirname: C:abc gives C: and
        ' abc, and C: alone gives C: and an empty name.
        If vBackslash = 0 Then
            If slen > 2 Then
                If Mid(fullpath, 2, 1) = ":" Then
                    dirname = Mid(fullpath, 1, 2)
                    fname = Mid(fullpath, 3)
                Else
                    dirname = ""
                    fname = fullpath
                End If
            ElseIf slen > 1 Then
                If Mid(fullpath, 2, 1) = ":" Then
                    dirname = Mid(fullpath, 1, 2)
                    fname = ""
                Else
                    dirname = ""
                    fname = fullpath
                End If
            Else
                dirname = ""
                fname = fullpath
            End If
        Else
            If vBackslash <> slen Then
                fname = Mid(fullpath, vBackslash + 1, slen - vBackslash)
            Else
                fname = ""
            End If
            If vBackslash = 1 Then
                dirname = ""
            Else
                dirname = Mid(fullpath, 1, vBackslash - 1)
            End If
        End If
    End Sub
    Public Function myQtrim(ByVal s) As String
        Dim slen As Integer
        slen = Len(s)
        ' Removes only one outer pair of quotes; doubled quotes inside are left as they are.
        If slen > 1 And Mid(s, 1, 1) = """" And Mid(s, slen, 1) = """" Then
            Return Mid(s, 2, slen - 2)
        Else
            Return s
        End If
    End Function
    Private Function myTrim(ByVal strbuf) As String
        Dim i As Integer
        Dim slen As Long
        slen = Len(strbuf)
        ' Skips leading spaces, tabs and null characters, keeping trailing ones; if every
        ' character is skipped, i ends at slen + 1 and the result is empty.
        For i = 1 To slen
            If Mid(strbuf, i, 1) = " " Then
            ElseIf Mid(strbuf, i, 1) = vbTab Then
            ElseIf Mid(strbuf, i, 1) = vbNullChar Then
            Else
                Exit For
            End If
        Next i
        If i > slen Then
            Return ""
        Else
            Return myQtrim(Mid(strbuf, i))
        End If
    End Function
    Public Function GetParmListFromTextData(ByVal buf As String) As Collection
        Dim ldx, i As Integer
        Dim sitem As String
        Dim inQuotes As Boolean
        Dim ans As New Collection
        Dim flen As Integer = Len(buf)
        ldx = 0
        inQuotes = False
        ' ldx is the position of the last splitting comma (0 before the first).
        For i = 1 To flen
            If Mid(buf, i, 1) = "," Then
                If inQuotes = True Then
                Else
                    ldx = ldx + 1
                    ' The item runs from just after the previous splitting comma up to this one,
                    ' so two adjacent commas give an empty item.
                    If ldx = i Then
                        sitem = ""
                    Else
                        sitem = Mid(buf, ldx, i - ldx)
                    End If
                    ans.Add(myTrim(sitem))
                    ldx = i
                End If
            ElseIf Mid(buf, i, 1) = """" Then
                If inQuotes = True Then
                    ' A closing quote as the final character ends the item here; setting ldx to
                    ' flen stops the tail step from adding it again.
                    If i = flen Then
                        sitem = Mid(buf, ldx + 1, i - ldx)
                        ans.Add(myTrim(sitem))
                        ldx = flen
                        Exit For
                    Else
                        ' A doubled quote inside quotes is stepped over and the item stays open;
                        ' the pair stays in the item.
                        If Mid(buf, i + 1, 1) = """" Then
                            i = i + 1
                        Else
                            inQuotes = False
                        End If
                    End If
                Else
                    inQuotes = True
                End If
            Else
            End If
        Next i
        ' Adds the text after the last comma. A trailing comma leaves ldx at flen, so a,b, gives
        ' two items, and an empty buf gives an empty Collection.
        If ldx <> flen Then
            sitem = Mid(buf, ldx + 1)
            ans.Add(myTrim(sitem))
        End If
        Return ans
    End Function
    ''' <summary>
    ''' Doubles each quote, and wraps the value in quotes only when it contains a comma, a quote or a
    ''' line break. For example, a,b becomes "a,b".
    ''' </summary>
    Public Function PackData(ByVal sdata As String) As String
        Dim slen, i As Integer, ssdata As String
        slen = Len(sdata)
        ssdata = ""
        For i = 1 To slen
            If Mid(sdata, i, 1) = """" Then
                ssdata = ssdata & """"
            End If
            ssdata = ssdata & Mid(sdata, i, 1)
        Next i
        If InStr(1, ssdata, ",") > 0 Or InStr(1, ssdata, """") > 0 Or InStr(1, ssdata, vbLf) > 0 Then
            ssdata = """" & ssdata & """"
        End If
        Return ssdata
    End Function
End Module
