' Moves each .txt file from a source folder to either a destination folder or a blocked folder,
' depending on whether the number taken from its name is in the blocknumbers table.
' ReadSourceFiles polls the folder and calls CheckMobile, which leaves the number in the shared
' field filename1. It looks that number up over one connection held open for the whole run, then
' moves the file. The three paths are joined to file names by plain concatenation, so each must
' end with a separator.
Imports MySql.Data.MySqlClient
Public Class CheckFolder
    Dim tcon1 As New MySqlConnection(ConStr)
    Dim tcom1, tcom2, tcom3 As MySqlCommand
    Dim tdr1, tdr2, tdr3 As MySqlDataReader
    Dim d As IO.DirectoryInfo
    Dim f As IO.FileInfo
    Dim myspath, mydpath, mybpath, sfpath, dfpath, bfpath, fullname, mobile As String
    Dim filename As String
    Dim filename1, c As String
    Dim l, l1, i As Integer
    Dim myno As Integer
    Dim flag As Boolean
    Public Sub New(ByVal no As Integer, ByVal spath As String, ByVal dpath As String, ByVal bpath As String)
        myno = no
        myspath = spath
        mydpath = dpath
        mybpath = bpath
    End Sub
    Public Sub ReadSourceFiles()
        Dim myfi() As IO.FileInfo
        Dim i As Integer
        tcon1.Open()
        ' This polls the source folder without end. The only ways out are the flg(myno) checks,
        ' which run after each file, after each pass, and after an error; each closes the
        ' connection.
        While True
            Try
                d = New IO.DirectoryInfo(myspath)
                ' GetFiles runs once to test and again to fetch. An empty folder goes straight to
                ' the stop check, and polling repeats with no pause.
                If d.GetFiles("*.txt").Length > 0 Then
                    myfi = d.GetFiles("*.txt")
                    i = 0
                    While i < myfi.Length
                        f = myfi(i)
                        fullname = f.FullName
                        filename = f.Name
                        ' CheckMobile reads filename and writes filename1, so it must run after
                        ' filename is set.
                        CheckMobile()
                        mobile = filename1
                        tcom1 = New MySqlCommand("select * from blocknumbers where mobileno=@mobileno ", tcon1)
                        tcom1.Parameters.AddWithValue("@mobileno", mobile)
                        tdr1 = tcom1.ExecuteReader
                        ' The reader is closed before the move, so a failed move leaves the
                        ' connection free for the next lookup.
                        Dim blocked As Boolean = tdr1.Read
                        tdr1.Close()
                        ' With no matching row the file goes to the destination folder; any row
                        ' sends it to the blocked folder.
                        If blocked = False Then
                            sfpath = myspath & filename
                            dfpath = mydpath & filename
                            IO.File.Move(sfpath, dfpath)
                        Else
                            sfpath = myspath & filename
                            bfpath = mybpath & filename
                            IO.File.Move(sfpath, bfpath)
                        End If
                        If flg(myno) = True Then
                            tcon1.Close()
                            Exit Sub
                        End If
                        i = i + 1
                    End While
                    If flg(myno) = True Then
                        tcon1.Close()
                        Exit Sub
                    End If
                End If
                If flg(myno) = True Then
                    tcon1.Close()
                    Exit Sub
                End If
            Catch ex As Exception
                ' The box holds this loop until it is dismissed; without a stop request the next
                ' pass retries whatever is still in the source folder.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error")
                If flg(myno) = True Then
                    Exit While
                End If
            End Try
        End While
        tcon1.Close()
    End Sub
    ''' <summary>
    ''' Reduces the name to at most its last ten characters before the first dot, with + removed.
    ''' For example, +919876543210.txt gives twelve characters and no underscore, so the name is cut
    ''' to 9876543210.
    ''' </summary>
    Public Sub CheckMobile()
        filename1 = filename
        filename1 = filename1.Replace("+", "")
        filename1 = Trim(Mid(filename1, 1, InStr(1, filename1, ".") - 1))
        l = Len(filename1)
        If l < 10 Then
            flag = True
        Else
            If l > 10 Then
                ' With an underscore only the part before it is kept, so 9876543210_ab.txt becomes
                ' 9876543210 and skips the re-trim.
                If InStr(1, filename1, "_") > 0 Then
                    filename1 = Trim(Mid(filename1, 1, InStr(1, filename1, "_") - 1))
                    l = Len(filename1)
                    GoTo jmp
                End If
            End If
            filename1 = filename
            filename1 = filename1.Replace("+", "")
            If l > 10 Then
                l1 = l - 10
                filename1 = Mid(filename1, l1 + 1)
            End If
            filename1 = Trim(Mid(filename1, 1, InStr(1, filename1, ".") - 1))
            l = Len(filename1)
jmp:
            flag = False
            If l > 10 Then
                l1 = l - 10
                filename1 = Mid(filename1, l1 + 1)
                l = Len(filename1)
            End If
            ' flag ends True when any remaining character is outside 0 to 9, or when fewer than
            ' ten characters were found.
            For i = 1 To l
                c = Mid(filename1, i, 1)
                If Asc(c) < 48 Or Asc(c) > 57 Then
                    flag = True
                End If
            Next
        End If
    End Sub
End Class
