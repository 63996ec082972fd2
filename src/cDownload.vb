' Downloads one linked file into DownloadPath and reports its progress through public fields and
' mBrain calls, keeping its own Thread in T. Download builds a local name from Link, checks it
' with IsInsideFolder, and applies iOverwrite when the file already exists. It then streams the
' HTTP response to disk in 1000-byte chunks while updating Value and Status, and marks the list
' item finished. On an exception that is not a thread abort, a file left short of FileSize is
' deleted.
Imports System.Net
Imports System.IO
Imports System.Threading
Public Class cDownload
    Public T As Thread
    Public Index As Integer
    Public Link As String
    Public DownloadPath As String
    Public iBytesRead As Integer
    Public number As Double
    Public Tempnumber As Double
    Public FileSize As Double
    Public LocalFileName As String
    Public Title As String
    Public Status As String
    Public Value As Integer
    Public ItemIndex As Integer
    Public iOverwrite As Integer = 0
    Public Sub Download()
        ' Declaring B(999) gives 1000 bytes, which matches the count passed to Read below.
        Dim B(999) As Byte
        Dim streamLocal As FileStream = Nothing
        Dim local As Stream = Nothing
        Try
            mBrain.LockForm()
            If Directory.Exists(DownloadPath) = False Then
                Directory.CreateDirectory(DownloadPath)
            End If
            Dim filename As String
            If fMain.chkAddHtmlToFilename.Checked Then
                filename = Link.Substring(7).Replace("/", "_")
            Else
                filename = Link.Substring(InStrRev(Link, "/"))
            End If
            ' Rejects names that would resolve outside DownloadPath or into a subfolder of it.
            If Not IsInsideFolder(DownloadPath, filename) Then
                Throw New ArgumentException("Invalid file name: " + filename)
            End If
            iDownloadIsDeadTimer = 0
            If File.Exists(DownloadPath + "\" + filename) Then
                ' The value 2 renames the new file with a time stamp and 1 skips the download. Any
                ' other value falls through to FileMode.Create, which overwrites the existing
                ' file.
                If iOverwrite = 2 Then
                    If InStrRev(filename, ".") Then
                        ' Inserts the time, without colons, before the extension. At 10:15:30,
                        ' d.htm becomes d.101530.htm, although the exact time text depends on the
                        ' culture.
                        filename = filename.Substring(0, InStrRev(filename, ".")) + Now.ToLongTimeString.Replace(":", "") & filename.Substring(InStrRev(filename, ".") - 1)
                    Else
                        ' A name without a dot gets the time text appended at its end.
                        filename += Now.ToLongTimeString.Replace(":", "")
                    End If
                    ' The renamed name is checked again because it is new text.
                    If Not IsInsideFolder(DownloadPath, filename) Then
                        Throw New ArgumentException("Invalid file name: " + filename)
                    End If
                ElseIf iOverwrite = 1 Then
                    number = 0
                    ' A skipped file is shown with image index 2, the same as a finished download,
                    ' and its existing path is written to sub-item 4 of the row.
                    mBrain.UpdateItemImageIndex(ItemIndex, 2, False, "")
                    mBrain.UpdateItemDownload(ItemIndex, "Skipped, file alreaady exists!", "")
                    mBrain.UpdateThread(Index, False)
                    OnUIThread(Sub() fMain.lstSnatchedFiles.Items.Item(ItemIndex).SubItems.Item(4).Text = DownloadPath + "\" + filename)
                    'Add 1 to number of files found
                    iFilesFound += 1
                    Exit Sub
                End If
            End If
            Dim Request As HttpWebRequest = DirectCast(HttpWebRequest.Create(Link), HttpWebRequest)
            ' HttpWebRequest.Timeout is in milliseconds.
            Request.Timeout = iThreadsTimeOut
            Dim Response As HttpWebResponse = DirectCast(Request.GetResponse, System.Net.HttpWebResponse)
            local = Request.GetResponse().GetResponseStream
            ' ContentLength is -1 when the server sends no length, so those responses are treated
            ' as failures along with empty ones.
            If Response.ContentLength <= 0 Then
                MSGLOG("Error - Uable to download file " + Link + "!", False)
                mBrain.UpdateItemImageIndex(ItemIndex, 3, False, "")
                mBrain.UpdateItemDownload(ItemIndex, "Error - Uable to download file!", "")
                mBrain.UpdateThread(Index, False)
                If Not T Is Nothing Then
                    If T.IsAlive Then
                        T.Abort()
                        T = Nothing
                    End If
                End If
                iFilesFound += 1
                Exit Sub
            End If
            streamLocal = New FileStream(DownloadPath + "\" + filename, FileMode.Create)
            LocalFileName = DownloadPath + "\" + filename
            FileSize = Response.ContentLength
            mBrain.UpdateItemImageIndex(ItemIndex, 1, True, LocalFileName)
            MSGLOG("Downloading " + Link + "...", False)
            Do
                ' Read from the response stream until nothing is left
                iBytesRead = local.Read(B, 0, 1000)
                number += iBytesRead
                ' Status is built from Value before this chunk is added. For example, Value 2048
                ' and FileSize 4096 give "D: 2.00 Kb - 4.00 kb - 50%".
                Status = "D: " & Format(Value / 1024, "#,###,###,###0.00") & " Kb - " & Format(FileSize / 1024, "#,###,###,###0.00") & " kb - " & Math.Round((Value * 100) / FileSize, 1) & "%"
                ' Value is capped at FileSize, which keeps the percentage at or below 100.
                If Value + iBytesRead <= FileSize Then
                    Value += iBytesRead
                Else
                    Value = FileSize
                End If
                streamLocal.Write(B, 0, iBytesRead)
            Loop While Not iBytesRead = 0
            Value = FileSize
            number = 0
            Status = ""
            Title = ""
            local.Close()
            MSGLOG(streamLocal.Name + " downloaded successfully!", False)
            streamLocal.Close()
            mBrain.UpdateItemImageIndex(ItemIndex, 2, False, "")
            mBrain.UpdateItemDownload(ItemIndex, "Finished", "")
            mBrain.UpdateThread(Index, False)
            iFilesFound += 1
            Try
                If Not T Is Nothing Then
                    If T.IsAlive Then
                        T.Abort()
                    End If
                End If
                T = Nothing
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' A non-empty Title is the condition for reporting the error on the list item, and
            ' Title is cleared at the end of a successful download.
            If Title <> "" Then
                mBrain.UpdateItemImageIndex(ItemIndex, 3, False, "")
                mBrain.UpdateItemDownload(ItemIndex, "Error - " + ex.Message, "")
                mBrain.UpdateThread(Index, False)
                iFilesFound += 1
            End If
            ' After a thread abort the partial file is left in place. Otherwise a download that
            ' stopped before Value reached FileSize has its file closed and deleted with Kill.
            If InStr(ex.Message, "Thread was being aborted") = 0 Then
                If Value < FileSize Then
                    Dim PartialFileName As String = streamLocal.Name
                    streamLocal.Close()
                    Try
                        Kill(PartialFileName)
                    Catch Excep As Exception
                        MSGLOG("Uable to delete " + PartialFileName + "! - " + Excep.Message, False)
                    End Try
                End If
                T = Nothing
            End If
            Title = ""
            Status = ""
            If Not local Is Nothing Then
                local.Close()
            End If
            If Not streamLocal Is Nothing Then streamLocal.Close()
        End Try
    End Sub

    Private Shared Function IsInsideFolder(ByVal folder As String, ByVal name As String) As Boolean
        ' The folder is normalised to end in exactly one separator, so the prefix test below
        ' cannot match a sibling folder whose name merely starts the same way.
        Dim basePath As String = Path.GetFullPath(folder).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar
        Dim target As String = Path.GetFullPath(folder + "\" + name)
        Return target.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) AndAlso target.Length > basePath.Length _
            AndAlso target.IndexOf(Path.DirectorySeparatorChar, basePath.Length) < 0
    End Function
End Class
