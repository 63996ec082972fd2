' Crawls a web page for links to pages and files, fills the main form's lists with what it finds,
' and keeps the form's settings in the registry. DrillHTML downloads the root address to a
' temporary file, reads it back as text and runs up to five checkbox-chosen text scans over it.
' Each scan sends page links to AddHTMLLink, file links to AddItem and .php links to DrillMore,
' which queues them in PHPs for tmrPHPs. DrillHTML then calls DrillMore on each listed page, which
' fetches and scans it the same way, and DoTextDrill runs the scans on text passed in through
' DrillText. Control changes from worker threads go through OnUIThread or through helpers that
' marshal themselves, such as MSGLOG, AddItem and the progress helpers. LockForm and UnLockForm
' bracket each run, and LoadSettings, SaveSettingsThread and VerifyLinks share the T2 thread slot.
Imports System.IO

Module mBrain

    ''' <summary>
    ''' Hand-off from DrillText to DoTextDrill: a thread started with AddressOf takes no arguments,
    ''' so the page text and its address wait in these two fields until the new thread reads them. A
    ''' second DrillText call overwrites both, which is why DrillText aborts any text drill still
    ''' running before it starts another.
    ''' </summary>
    Dim sDrillTextBody, sDrillTextLink As String
    ''' <summary>
    ''' One cap for two lists. MSGLOG drops the oldest log row once lstLog holds more than this many
    ''' rows, and AddHTMLLink adds no more pages once lstHTMLs holds this many.
    ''' </summary>
    Private Const MAXLOGHTMLSLENTH As Integer = 5000

    ''' <summary>
    ''' Runs control work on the UI thread. Under Mono's X11 driver a worker thread that scrolls or
    ''' repaints a control can deadlock with the UI thread.
    ''' </summary>
    Public Sub OnUIThread(ByVal work As Action)
        ' Invoke blocks the calling worker until work has run on the UI thread, so code after the
        ' call can read whatever work set; VerifyLinks relies on this to read bRemoveDeadLinks
        ' after its question box.
        If fMain.InvokeRequired Then fMain.Invoke(work) Else work()
    End Sub

    ''' <summary>
    ''' Drills the address in sRootWebAddress. It downloads the page, rebuilds sFilesTypes from the
    ''' checked file types, runs each enabled scan, then calls DrillMore on every listed HTML page,
    ''' including rows added during that walk. At the end it either unlocks the form or, while
    ''' tmrPHPs runs with links queued in PHPs, sets bWaitingForTimer so the timer side finishes the
    ''' run. A failure anywhere counts into iErrors and ends the run in the same two ways.
    ''' </summary>
    Public Sub DrillHTML()

        ' Declared outside the Try so that the Catch can close whichever of the three had been
        ' opened before a failure.
        Dim dwn As FileStream, stream As Stream, reader As StreamReader

        Try

            ' An empty address has nothing to drill; the form is left unlocked, with Stop! off.
            If sRootWebAddress = "" Then UnLockForm() : Exit Sub
            ' LockForm does not touch btnStopDownloading, so the Stop! button enabled here stays
            ' usable for the whole run.
            OnUIThread(Sub() fMain.btnStopDownloading.Enabled = True)
            LockForm()
            ' b is a 1000-byte buffer (indexes 0 to 999); each Read below fills at most 1000 bytes
            ' of it.
            Dim b(999) As Byte, z As Integer
            Dim path As String
            Dim y As ListViewItem, x As String
            Dim lnDrillHTMLs As Integer
            Dim sHTMLStr, sHTML As String

            ' The temporary file goes under the common application data folder, named with the
            ' current long time with colons removed, so its name changes once a second.
            path = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Snootch" & Now.ToLongTimeString.Replace(":", "") & ".tmp"
            MSGLOG("[Root layer] Downloading " & sRootWebAddress & "...")

            dwn = New FileStream(path, FileMode.Create)
            ' Create returns a WebRequest that is narrowed to HttpWebRequest here, so an address
            ' with another scheme fails at this line and lands in the Catch.
            Dim myWebRequest As System.Net.HttpWebRequest = System.Net.WebRequest.Create(sRootWebAddress)
            ' HttpWebRequest.Timeout is in milliseconds and bounds the wait for the response.
            myWebRequest.Timeout = iThreadsTimeOut
            Dim myHttpWebResponse As System.Net.HttpWebResponse = myWebRequest.GetResponse()
            stream = myWebRequest.GetResponse().GetResponseStream()
            ' ContentLength is -1 when the server sends no length; StartPageProgress then sets
            ' Maximum to 1 so the bar stays still.
            StartPageProgress(myHttpWebResponse.ContentLength)

            ' Read returns 0 only at the end of the stream, so the last pass writes zero bytes and
            ' ends the loop. UpdatePageProgress clamps the bar at its Maximum when the server sent
            ' a wrong length.
            Do
                'Read up to 1000 bytes from the stream
                z = stream.Read(b, 0, 1000)

                'Write what we got to disk
                UpdatePageProgress(z)
                dwn.Write(b, 0, z)

                'If z comes back as zero, end of data
            Loop While z <> 0

            'Close the streams
            stream.Close()
            Number = 0
            dwn.Close()

            ' The whole file is read back as one string. sHTML keeps an untouched copy because
            ' each scan consumes sHTMLStr as it walks, and every later scan starts again from
            ' sHTML.
            reader = New StreamReader(path)
            sHTMLStr = reader.ReadToEnd
            sHTML = sHTMLStr
            reader.Close()
            ' Kill deletes the temporary file once its text is in memory.
            Kill(path)
            MSGLOG("[Root layer] Downloading done successfully!")
            Dim arrFileTypes(), strf As String
            Dim aTemp As String

            ' sFilesTypes is rebuilt on each root run from the checked rows of lstFileTypes, one
            ' entry per comma-separated part of a row's text. DrillMore and DoTextDrill read it
            ' without building it, so they depend on a DrillHTML run having set it. The scans drop
            ' the first character of each entry with Substring(1), so an entry such as .jpg is
            ' matched as jpg.
            sFilesTypes = New Collection
            For Each y In fMain.lstFileTypes.CheckedItems
                arrFileTypes = y.Text.Split(",")
                For Each strf In arrFileTypes
                    sFilesTypes.Add(strf)
                Next strf
            Next y

            lnDrillHTMLs = 1

            If fMain.chkMethod1.Checked = True Then
                MSGLOG("[Root layer] Serching method I (Web address)...")
                ' InStr is 1-based and returns 0 when nothing is found, so While lnDrillHTMLs runs
                ' until no match remains, and Substring(lnDrillHTMLs - 1) moves the text to start
                ' at the match.
                lnDrillHTMLs = InStr(LCase(sHTMLStr), "http://")
                While lnDrillHTMLs
                    sHTMLStr = sHTMLStr.Substring(lnDrillHTMLs - 1)
                    x = ""

                    ' The .html test has to come before the .htm test: any text holding .html also
                    ' holds .htm, so in the other order a .html link would be cut after htm and
                    ' lose its last letter.
                    If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".html") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "html") - 1) & "html"
                        AddHTMLLink(x)
                        ' Hit counters grow only while chkStatistics is ticked; slot 0 is Method
                        ' I, and UpdateStatistics shows the slots.
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(0) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".htm") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "htm") - 1) & "htm"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(0) += 1
                    Else
                        If x = "" Then
                            For Each aTemp In sFilesTypes
                                If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), aTemp.Substring(1)) Then x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), aTemp.Substring(1)) - 1) & aTemp.Substring(1) : Exit For
                            Next aTemp
                        End If

                        If x <> "" Then
                            ' File links from the root page are resolved by AddItem against the
                            ' folder of sRootWebAddress when they are relative.
                            AddItem(x, sRootWebAddress)
                            If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(0) += 1
                        End If
                    End If
                    sHTMLStr = sHTMLStr.Substring(1)
                    lnDrillHTMLs = InStr(sHTMLStr, "http://")
                End While
            End If

            ' Method II starts just past each <a href=" and reads up to the closing quote. The tag
            ' and its quote are 9 characters, hence + 9: in x<a href="f.zip"> the tag starts at
            ' position 2, so 11 - 1 = 10 is the 0-based index of f. Pages go to AddHTMLLink, .php
            ' links to DrillMore, and a file type match passes the quoted value to AddItem.
            If fMain.chkMethod2.Checked = True Then
                MSGLOG("[Root layer] Serching method II (Single files)...")
                sHTMLStr = sHTML
                lnDrillHTMLs = InStr(LCase(sHTMLStr), "<a href=" & Chr(34)) + 9
                While lnDrillHTMLs
                    sHTMLStr = sHTMLStr.Substring(lnDrillHTMLs - 1)
                    x = ""
                    If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".html") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "html") - 1) & "html"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(1) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".htm") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "htm") - 1) & "htm"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(1) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(1, InStr(LCase(sHTMLStr), Chr(34))), ".php") Then
                        x = sHTMLStr.Substring(1)
                        Dim lTemp As Integer
                        lTemp = InStr(LCase(sHTMLStr), " ")
                        If lTemp > 0 And lTemp < InStr(LCase(x), Chr(34)) Then
                            x = x.Substring(0, lTemp)
                        Else
                            x = x.Substring(0, InStr(LCase(x), Chr(34)))
                        End If

                        If InStr(x, "http://") <= 0 Then x = sRootWebAddress.Substring(0, InStrRev(sRootWebAddress, "/")) & x
                        x = x.Replace(Chr(34), "")
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(1) += 1
                        ' Adding 1 to the text converts it to a number, so a layer setting of 2
                        ' passes 3; DrillMore subtracts one before its zero test and then only
                        ' queues the link in PHPs.
                        DrillMore(x, fMain.txtDrillingLayers.Text + 1)
                    Else
                        Dim aTemp1 As String
                        For Each aTemp1 In sFilesTypes
                            ' This branch takes the whole quoted value, up to and including the
                            ' closing quote; AddItem strips the quote and resolves the relative
                            ' part.
                            If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), aTemp1.Substring(1)) Then x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr), Chr(34))) : Exit For
                        Next aTemp1
                        If x <> "" Then
                            AddItem(x, sRootWebAddress)
                            If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(1) += 1
                        End If
                    End If
                    sHTMLStr = sHTMLStr.Substring(1)
                    ' The loop stops on empty text or when no <a href= remains; testing before the
                    ' + 9 step keeps a missing match from yielding a non-zero position that would
                    ' restart the scan.
                    If sHTMLStr = "" Then Exit While
                    If InStr(LCase(sHTMLStr), "<a href=") = 0 Then Exit While
                    lnDrillHTMLs = InStr(LCase(sHTMLStr), "<a href=" & Chr(34)) + 9
                End While
            End If

            ' Method III reads the first argument of javascript:openwindownew(" calls, which ends
            ' at a quote followed by a comma. The call text is 25 characters and the opening quote
            ' one more, so + 26 lands on the first character of the argument.
            If fMain.chkMethod3.Checked = True Then
                MSGLOG("[Root layer] Serching method III (Javascript)...")
                sHTMLStr = sHTML
                lnDrillHTMLs = InStr(LCase(sHTMLStr), "javascript:openwindownew(" & Chr(34)) + 26
                While lnDrillHTMLs
                    ' The Try ends the scan when the offset runs past the end of the text, which
                    ' Substring rejects with an exception.
                    Try
                        sHTMLStr = sHTMLStr.Substring(lnDrillHTMLs - 1)
                        x = ""
                    Catch ex As Exception
                        Exit While
                    End Try

                    If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), ".html") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), "html") - 1) & "html"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(2) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), ".htm") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), "htm") - 1) & "htm"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(2) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), ".php") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), "php") - 1) & "php"
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(2) += 1
                        ' A .php argument is passed on with the layer setting unchanged, not with
                        ' one added as in Method II.
                        DrillMore(x, fMain.txtDrillingLayers.Text)
                    Else
                        Dim aTemp1 As String
                        If x = "" Then
                            For Each aTemp1 In sFilesTypes
                                If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), aTemp1.Substring(1)) Then x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), aTemp1.Substring(1)) - 1) & aTemp1.Substring(1) : Exit For
                            Next aTemp1
                        End If
                        If x <> "" Then
                            AddItem(x, sRootWebAddress)
                            If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(2) += 1
                        End If
                    End If
                    sHTMLStr = sHTMLStr.Substring(1)
                    If InStr(LCase(sHTMLStr), "javascript:openwindownew(" & Chr(34)) = 0 Then Exit While
                    lnDrillHTMLs = InStr(LCase(sHTMLStr), "javascript:openwindownew(" & Chr(34)) + 26
                End While
            End If

            ' Method IV looks after each url= (4 characters, hence + 4) and reads up to the next
            ' double quote, with the same page, .php and file-type branches as Method III.
            If fMain.chkMethod4.Checked = True Then
                MSGLOG("[Root layer] Serching method IV (URL)...")
                sHTMLStr = sHTML
                lnDrillHTMLs = InStr(LCase(sHTMLStr), "url=") + 4
                While lnDrillHTMLs
                    Try
                        sHTMLStr = sHTMLStr.Substring(lnDrillHTMLs - 1)
                        x = ""
                    Catch ex As Exception
                        Exit While
                    End Try

                    If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".html") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "html") - 1) & "html"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(3) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".htm") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "htm") - 1) & "htm"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(3) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".php") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "php") - 1) & "php"
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(3) += 1
                        DrillMore(x, CInt(fMain.txtDrillingLayers.Text))
                    Else
                        Dim aTemp1 As String
                        If x = "" Then
                            For Each aTemp1 In sFilesTypes
                                If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), aTemp1.Substring(1)) Then x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), aTemp1.Substring(1)) - 1) & aTemp1.Substring(1) : Exit For
                            Next aTemp1
                        End If
                        If x <> "" Then
                            AddItem(x, sRootWebAddress)
                            If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(3) += 1
                        End If
                    End If
                    sHTMLStr = sHTMLStr.Substring(1)
                    If InStr(LCase(sHTMLStr), "url=") = 0 Then Exit While
                    lnDrillHTMLs = InStr(LCase(sHTMLStr), "url=") + 4
                End While
            End If

            ' Method V starts just past each <img src=" (10 characters, hence + 10) and checks
            ' only file types. InStr of the quote minus 1 leaves the quote itself out of the
            ' stretch being tested.
            If fMain.chkMethod5.Checked = True Then
                MSGLOG("[Root layer] Serching method V (Images)...")
                sHTMLStr = sHTML
                lnDrillHTMLs = InStr(LCase(sHTMLStr), "<img src=" & Chr(34)) + 10
                While lnDrillHTMLs
                    Try
                        sHTMLStr = sHTMLStr.Substring(lnDrillHTMLs - 1)
                        x = ""
                    Catch ex As Exception
                        Exit While
                    End Try
                    If x = "" Then
                        Dim aTemp1 As String
                        For Each aTemp1 In sFilesTypes
                            If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34)) - 1), aTemp1.Substring(1)) Then x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34)) - 1), aTemp1.Substring(1)) - 1) & aTemp1.Substring(1) : Exit For
                        Next aTemp1
                    End If

                    If x <> "" Then
                        AddItem(x, sRootWebAddress)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(4) += 1
                    End If
                    sHTMLStr = sHTMLStr.Substring(1)
                    If InStr(LCase(sHTMLStr), "<img src=") = 0 Then Exit While
                    lnDrillHTMLs = InStr(LCase(sHTMLStr), "<img src=" & Chr(34)) + 10
                End While
            End If

            ' Every page listed after the scans is drilled with the layer setting. Its row turns
            ' green when DrillMore returns True and red when it returns False, then is greyed and
            ' scrolled into view. E.g. a layer setting of 1 makes DrillMore return False at once,
            ' so every row turns red. iHTMLsIndex counts rows done so the leftover loop and the
            ' Catch know which row is current.
            For Each y In fMain.lstHTMLs.Items
                If y.Text <> "" Then
                    ' DrillMore runs here on this worker thread and only the colour change is sent
                    ' to the UI thread; the result is held in a local so the lambda reads this
                    ' row's outcome.
                    Dim bDrilled As Boolean = DrillMore(y.Text, fMain.txtDrillingLayers.Text)
                    OnUIThread(Sub()
                                   If bDrilled = False Then
                                       y.ForeColor = Color.Red
                                   Else
                                       y.ForeColor = Color.Green
                                   End If
                                   y.BackColor = Color.LightGray
                                   fMain.lstHTMLs.EnsureVisible(y.Index)
                               End Sub)
                    iHTMLsIndex += 1
                End If
            Next y
            MSGLOG("Drilling HTMLs leftovers...")
            ' Rows that DrillMore added while the For Each above ran are reached by index from
            ' iHTMLsIndex, and the Count check is read on each pass so the loop follows the list
            ' as it grows.
            If iHTMLsIndex < fMain.lstHTMLs.Items.Count Then
                While iHTMLsIndex < fMain.lstHTMLs.Items.Count
                    y = fMain.lstHTMLs.Items(iHTMLsIndex)
                    Dim bDrilled As Boolean = DrillMore(y.Text, fMain.txtDrillingLayers.Text)
                    OnUIThread(Sub()
                                   If bDrilled = False Then
                                       y.ForeColor = Color.Red
                                   Else
                                       y.ForeColor = Color.Green
                                   End If
                               End Sub)
                    iHTMLsIndex += 1
                End While
            End If

            ' With tmrPHPs off, or with PHPs holding only its empty slot (length 1), the run ends
            ' here. Otherwise bWaitingForTimer leaves the unlocking to the timer side once the
            ' queued PHP pages are done.
            If fMain.tmrPHPs.Enabled = False Or PHPs.Length <= 1 Then
                UnLockForm()
                OnUIThread(Sub()
                               fMain.lstSnatchedFiles.Refresh()
                               fMain.btnStopDownloading.Enabled = False
                               fMain.btnDownload.Enabled = True
                           End Sub)
                MSGLOG("Drilling done!")
            Else
                bWaitingForTimer = True
            End If

        Catch ex As Exception
            ' iHTMLsIndex still points at the row being drilled when the failure came, so that row
            ' is the one marked red and grey.
            iErrors += 1
            ' A root page that fails leaves the HTMLs list empty, so there is no row to colour.
            OnUIThread(Sub()
                           If iHTMLsIndex < fMain.lstHTMLs.Items.Count Then
                               fMain.lstHTMLs.Items(iHTMLsIndex).ForeColor = Color.Red
                               fMain.lstHTMLs.Items(iHTMLsIndex).BackColor = Color.LightGray
                           End If
                       End Sub)
            If fMain.tmrPHPs.Enabled = False Or PHPs.Length <= 1 Then
                UnLockForm()
                OnUIThread(Sub()
                               fMain.lstSnatchedFiles.Refresh()
                               fMain.btnStopDownloading.Enabled = False
                               fMain.btnDownload.Enabled = True
                           End Sub)
                MSGLOG("[Root layer] Error while drilling! - " & ex.Message)
            Else
                bWaitingForTimer = True
            End If
            ' Closing a stream a second time does nothing, so these calls are harmless whether or
            ' not the Try got as far as its own Close calls.
            If Not stream Is Nothing Then stream.Close()
            If Not dwn Is Nothing Then dwn.Close()
            If Not reader Is Nothing Then reader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Drills one page below its caller. iLayer is decremented first and at 0 the page is not
    ''' fetched and False comes back, so a layer setting of 1 makes every call from DrillHTML return
    ''' False. Links holding php are queued in PHPs instead of fetched. Other pages are downloaded
    ''' and scanned like the root page, using the sFilesTypes DrillHTML built. A failed download is
    ''' logged and counted in iErrors and still returns True.
    ''' </summary>
    Public Function DrillMore(ByVal sHTMLLink As String, ByVal iLayer As Integer) As Boolean

        Dim dwn As FileStream, stream As Stream, reader As StreamReader

        Try

            iLayer -= 1
            If iLayer = 0 Then Return False
            Dim buffer(999) As Byte, bytesRead As Integer
            Dim path As String
            Dim y As ListViewItem, x As String
            ' Exit Function returns the Boolean default False, so a link holding ; and an empty
            ' link both turn their HTMLs row red in DrillHTML.
            If InStr(sHTMLLink, ";") Then Exit Function
            If sHTMLLink = "" Then Exit Function
            MSGLOG("[Sublayer] Downloading " & sHTMLLink & "...")
            Dim sHTMLStr, sHTML As String
            Dim lnDrillHTMLs As Integer
            Dim aTemp, aTemp1 As String

            If InStr(sHTMLLink, "php") Then
                ' PHPs always ends with one empty slot. The new entry fills that slot and ReDim
                ' Preserve adds a fresh one, so a queue of length 2 holds one link at index 0 and
                ' Nothing at index 1. tmrPHPs_Tick shrinks the queue on the UI thread, so the entry
                ' is added there too; a timer also runs on the thread that starts it, so the UI
                ' thread starts this one, when PHP pages are to be drilled.
                OnUIThread(Sub()
                               PHPs(UBound(PHPs)) = New cPHP
                               PHPs(UBound(PHPs)).Layer = iLayer
                               PHPs(UBound(PHPs)).Link = sHTMLLink
                               ReDim Preserve PHPs(UBound(PHPs) + 1)
                               fMain.tmrPHPs.Enabled = fMain.chkPHPs.Checked
                           End Sub)
                ' True marks the link as handled though it is only queued, so a row that led here
                ' turns green.
                Return True
            End If
            sRootWebAddress = sHTMLLink.Substring(0, InStrRev(sHTMLLink, "/"))
            ' The download runs the same steps as in DrillHTML: stream to a time-named temporary
            ' file, read it back whole, then delete it.
            path = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Snootch" & Now.ToLongTimeString.Replace(":", "") & ".tmp"
            dwn = New FileStream(path, FileMode.Create)
            Dim myWebRequest As System.Net.HttpWebRequest = System.Net.WebRequest.Create(sHTMLLink)
            myWebRequest.Timeout = iThreadsTimeOut
            Dim myHttpWebResponse As System.Net.HttpWebResponse = myWebRequest.GetResponse()
            stream = myWebRequest.GetResponse().GetResponseStream()
            StartPageProgress(myHttpWebResponse.ContentLength)
            Do
                'Read up to 1000 bytes from the stream
                bytesRead = stream.Read(buffer, 0, 1000)
                'Write what we got to disk
                UpdatePageProgress(bytesRead)
                dwn.Write(buffer, 0, bytesRead)
                'If bytesRead comes back as zero, end of data
            Loop While bytesRead <> 0
            'Close the streams
            stream.Close()
            Number = 0
            dwn.Close()

            reader = New StreamReader(path)
            sHTMLStr = reader.ReadToEnd
            sHTML = sHTMLStr
            reader.Close()
            Kill(path)
            MSGLOG("[Sublayer] Downloading done successfully!")

            MSGLOG("[Root layer] Serching method I (Web address)...")
            lnDrillHTMLs = InStr(LCase(sHTMLStr), "http://")
            While lnDrillHTMLs
                sHTMLStr = sHTMLStr.Substring(lnDrillHTMLs - 1)
                x = ""

                If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".html") Then
                    x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "html") - 1) & "html"
                    AddHTMLLink(x)
                    If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(0) += 1
                ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".htm") Then
                    x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "htm") - 1) & "htm"
                    AddHTMLLink(x)
                    If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(0) += 1
                ElseIf InStr(LCase(sHTMLStr).Substring(1, InStr(LCase(sHTMLStr), Chr(34))), ".php") Then
                    x = sHTMLStr.Substring(1)
                    Dim lTemp As Integer
                    lTemp = InStr(LCase(sHTMLStr), " ")
                    If lTemp > 0 And lTemp < InStr(LCase(x), Chr(34)) Then
                        x = x.Substring(0, lTemp)
                    Else
                        x = x.Substring(0, InStr(LCase(x), Chr(34)))
                    End If
                    If InStr(x, "http://") <= 0 Then x = sRootWebAddress.Substring(0, InStrRev(sRootWebAddress, "/")) & x
                    x = x.Replace(Chr(34), "")
                    If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(1) += 1
                    ' The layer passed is the setting plus one, e.g. 2 gives 3; the count starts
                    ' again from the setting, not from this call's iLayer.
                    DrillMore(x, CInt(fMain.txtDrillingLayers.Text + 1))
                Else
                    If x = "" Then
                        For Each aTemp In sFilesTypes
                            If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), aTemp.Substring(1)) Then x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), aTemp.Substring(1)) - 1) & aTemp.Substring(1) : Exit For
                        Next aTemp
                    End If

                    If x <> "" Then
                        AddItem(x, sRootWebAddress)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(0) += 1
                    End If
                End If
                sHTMLStr = sHTMLStr.Substring(1)
                lnDrillHTMLs = InStr(sHTMLStr, "http://")
            End While

            ' Methods II to V below repeat DrillHTML's scans on this page's text, with only the
            ' log prefix and the layer passed for .php links differing.
            If fMain.chkMethod2.Checked = True Then
                MSGLOG("[Sublayer] Serching method II (Single files)...")
                sHTMLStr = sHTML
                lnDrillHTMLs = InStr(LCase(sHTMLStr), "<a href=" & Chr(34)) + 9
                While lnDrillHTMLs
                    sHTMLStr = sHTMLStr.Substring(lnDrillHTMLs - 1)
                    x = ""
                    If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".html") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "html") - 1) & "html"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(1) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".htm") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "htm") - 1) & "htm"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(1) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(1, InStr(LCase(sHTMLStr), Chr(34))), ".php") Then
                        x = sHTMLStr.Substring(1)
                        Dim lTemp As Integer
                        lTemp = InStr(LCase(sHTMLStr), " ")
                        If lTemp > 0 And lTemp < InStr(LCase(x), Chr(34)) Then
                            x = x.Substring(0, lTemp)
                        Else
                            x = x.Substring(0, InStr(LCase(x), Chr(34)))
                        End If
                        If InStr(x, "http://") <= 0 Then x = sRootWebAddress.Substring(0, InStrRev(sRootWebAddress, "/")) & x
                        x = x.Replace(Chr(34), "")
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(1) += 1
                        DrillMore(x, CInt(fMain.txtDrillingLayers.Text + 1))
                    Else
                        For Each aTemp1 In sFilesTypes
                            If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), aTemp1.Substring(1)) Then x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr), Chr(34))) : Exit For
                        Next aTemp1

                        If x <> "" Then
                            AddItem(x, sRootWebAddress)
                            If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(1) += 1
                        End If
                    End If
                    sHTMLStr = sHTMLStr.Substring(1)
                    If sHTMLStr = "" Then Exit While
                    If InStr(LCase(sHTMLStr), "<a href=") = 0 Then Exit While
                    lnDrillHTMLs = InStr(LCase(sHTMLStr), "<a href=" & Chr(34)) + 9
                End While
            End If

            If fMain.chkMethod3.Checked = True Then
                MSGLOG("[Sublayer] Serching method III (Javascript)...")
                sHTMLStr = sHTML
                lnDrillHTMLs = InStr(LCase(sHTMLStr), "javascript:openwindownew(" & Chr(34)) + 26
                While lnDrillHTMLs
                    Try
                        sHTMLStr = sHTMLStr.Substring(lnDrillHTMLs - 1)
                        x = ""
                    Catch ex As Exception
                        Exit While
                    End Try

                    If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), ".html") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), "html") - 1) & "html"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(2) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), ".htm") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), "htm") - 1) & "htm"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(2) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), ".php") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), "php") - 1) & "php"
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(2) += 1
                        DrillMore(x, CInt(fMain.txtDrillingLayers.Text))
                    Else
                        If x = "" Then
                            For Each aTemp1 In sFilesTypes
                                If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), aTemp1.Substring(1)) Then x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34) & ",")), aTemp1.Substring(1)) - 1) & aTemp1.Substring(1) : Exit For
                            Next aTemp1
                        End If

                        If x <> "" Then
                            AddItem(x, sRootWebAddress)
                            If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(2) += 1
                        End If
                    End If

                    sHTMLStr = sHTMLStr.Substring(1)
                    If InStr(LCase(sHTMLStr), "javascript:openwindownew(" & Chr(34)) = 0 Then Exit While
                    lnDrillHTMLs = InStr(LCase(sHTMLStr), "javascript:openwindownew(" & Chr(34)) + 26
                End While
            End If

            If fMain.chkMethod4.Checked = True Then
                MSGLOG("[Sublayer] Serching method IV (URL)...")
                sHTMLStr = sHTML
                lnDrillHTMLs = InStr(LCase(sHTMLStr), "url=") + 4
                While lnDrillHTMLs
                    Try
                        sHTMLStr = sHTMLStr.Substring(lnDrillHTMLs - 1)
                        x = ""
                    Catch ex As Exception
                        Exit While
                    End Try

                    If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".html") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "html") - 1) & "html"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(3) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".htm") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "htm") - 1) & "htm"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(3) += 1
                    ElseIf InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), ".php") Then
                        x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), "php") - 1) & "php"
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(3) += 1
                        DrillMore(x, CInt(fMain.txtDrillingLayers.Text))
                    Else
                        If x = "" Then
                            For Each aTemp1 In sFilesTypes
                                If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), aTemp1.Substring(1)) Then x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34))), aTemp1.Substring(1)) - 1) & aTemp1.Substring(1) : Exit For
                            Next aTemp1
                        End If

                        If x <> "" Then
                            AddItem(x, sRootWebAddress)
                            If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(3) += 1
                        End If
                    End If

                    sHTMLStr = sHTMLStr.Substring(1)
                    If InStr(LCase(sHTMLStr), "url=") = 0 Then Exit While
                    lnDrillHTMLs = InStr(LCase(sHTMLStr), "url=") + 4
                End While
            End If

            If fMain.chkMethod5.Checked = True Then
                MSGLOG("[Sublayer] Serching method V (Images)...")
                sHTMLStr = sHTML
                lnDrillHTMLs = InStr(LCase(sHTMLStr), "<img src=" & Chr(34)) + 10
                While lnDrillHTMLs
                    Try
                        sHTMLStr = sHTMLStr.Substring(lnDrillHTMLs - 1)
                        x = ""
                    Catch ex As Exception
                        Exit While
                    End Try
                    If x = "" Then
                        For Each aTemp1 In sFilesTypes
                            If InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34)) - 1), aTemp1.Substring(1)) Then x = sHTMLStr.Substring(0, InStr(LCase(sHTMLStr).Substring(0, InStr(LCase(sHTMLStr), Chr(34)) - 1), aTemp1.Substring(1)) - 1) & aTemp1.Substring(1) : Exit For
                        Next aTemp1
                    End If

                    If x <> "" Then
                        AddItem(x, sRootWebAddress)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(4) += 1
                    End If
                    sHTMLStr = sHTMLStr.Substring(1)
                    If InStr(LCase(sHTMLStr), "<img src=") = 0 Then Exit While
                    lnDrillHTMLs = InStr(LCase(sHTMLStr), "<img src=" & Chr(34)) + 10
                End While
            End If

            ' With no HTML rows at all there is nothing to walk, and the page counts as drilled.
            If fMain.lstHTMLs.Items.Count = 0 Then Return True

            For Each y In fMain.lstHTMLs.Items
                If y.Text = "" Then
                    Dim bDrilled As Boolean = DrillMore(y.Text, iLayer)
                    OnUIThread(Sub()
                                   If bDrilled = False Then
                                       y.ForeColor = Color.Red
                                   Else
                                       y.ForeColor = Color.Green
                                   End If
                                   y.BackColor = Color.LightGray
                               End Sub)
                    iHTMLsIndex += 1
                End If
            Next y

            Return True

        Catch ex As Exception
            MSGLOG("[Sublayer] Error while drilling! - " & ex.Message)
            If Not stream Is Nothing Then stream.Close()
            If Not dwn Is Nothing Then dwn.Close()
            If Not reader Is Nothing Then reader.Close()
            iErrors += 1
            ' Only the log line and iErrors record a failure here; the caller still receives True.
            Return True
        End Try

    End Function
    ''' <summary>
    ''' Starts DoTextDrill on its own thread T3 for page text supplied by the caller. Any text drill
    ''' still running is aborted first, because both threads would read the same two shared fields.
    ''' </summary>
    Public Sub DrillText(ByVal sHTMLText As String, ByVal iLayer As Integer, ByVal sHTMLLink As String)

        sDrillTextBody = sHTMLText
        sDrillTextLink = sHTMLLink

        If Not T3 Is Nothing Then
            If T3.IsAlive Then
                ' Abort raises ThreadAbortException in the old thread; DoTextDrill's Catch logs it
                ' as an error, counts it and resets iUsingWebBrowser before the thread ends.
                T3.Abort()
            End If
        End If
        T3 = New Threading.Thread(AddressOf DoTextDrill)
        T3.Start()

    End Sub

    Private Sub DoTextDrill()

        Dim dwn As FileStream, stream As Stream, reader As StreamReader

        Try

            Dim sHTMLText, sHTML, x, aTemp As String

            sHTMLText = sDrillTextBody
            sHTML = sDrillTextBody

            MSGLOG("[TextDrill] - Drilling " & sDrillTextLink & "...")

            Dim lnDrillHTMLs As Integer

            lnDrillHTMLs = 1

            If fMain.chkMethod1.Checked = True Then
                MSGLOG("[TextDrill] Serching method I (Web address)...")
                lnDrillHTMLs = InStr(LCase(sHTMLText), "http://")
                While lnDrillHTMLs
                    sHTMLText = sHTMLText.Substring(lnDrillHTMLs - 1)
                    x = ""

                    ' This version tests for html without the dot in the text before the quote,
                    ' while the cut position is measured in the text before the first >.
                    If InStr(LCase(sHTMLText).Substring(0, InStr(sHTMLText, Chr(34))), "html") Then
                        x = sHTMLText.Substring(0, InStr(LCase(sHTMLText).Substring(0, InStr(sHTMLText, ">")), "html") - 1) & "html"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(5) += 1
                    ElseIf InStr(LCase(sHTMLText).Substring(0, InStr(sHTMLText, Chr(34))), "htm") Then
                        x = sHTMLText.Substring(0, InStr(LCase(sHTMLText).Substring(0, InStr(LCase(sHTMLText), ">")), "htm") - 1) & "htm"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(5) += 1
                    Else
                        If x = "" Then

                            For Each aTemp In sFilesTypes
                                If InStr(LCase(sHTMLText).Substring(0, InStr(sHTMLText, Chr(34))), aTemp.Substring(1)) Then x = sHTMLText.Substring(0, InStr(LCase(sHTMLText).Substring(0, InStr(LCase(sHTMLText), Chr(34))), aTemp.Substring(1)) - 1) & aTemp.Substring(1) : Exit For
                            Next aTemp
                        End If

                        If x <> "" Then
                            AddItem(x, sRootWebAddress)
                            If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(5) += 1
                        End If
                    End If
                    sHTMLText = sHTMLText.Substring(1)
                    lnDrillHTMLs = InStr(LCase(sHTMLText), "http://")
                End While
            End If

            If fMain.chkMethod2.Checked = True Then
                MSGLOG("[TextDrill] Serching method II (Single files)...")
                sHTMLText = sHTML
                lnDrillHTMLs = InStr(LCase(sHTMLText), "<a href=" & Chr(34)) + 9
                While lnDrillHTMLs
                    sHTMLText = sHTMLText.Substring(lnDrillHTMLs - 1)
                    x = ""
                    ' Method II here checks only file types, so page and .php links inside <a
                    ' href= are not collected from this text.
                    For Each aTemp In sFilesTypes
                        If InStr(LCase(sHTMLText).Substring(0, InStr(sHTMLText, Chr(34))), aTemp.Substring(1)) Then x = sHTMLText.Substring(0, InStr(LCase(sHTMLText).Substring(0, InStr(sHTMLText, Chr(34))), aTemp.Substring(1)) - 1) & aTemp.Substring(1) : Exit For
                    Next aTemp
                    If x <> "" Then
                        AddItem(x, sDrillTextLink)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(5) += 1
                    End If
                    sHTMLText = sHTMLText.Substring(1)
                    If sHTMLText = "" Then Exit While
                    If InStr(LCase(sHTMLText), "<a href=") = 0 Then Exit While
                    lnDrillHTMLs = InStr(LCase(sHTMLText), "<a href=" & Chr(34)) + 9
                End While
            End If

            If fMain.chkMethod3.Checked = True Then
                MSGLOG("[TextDrill] Serching method III (Javascript)...")
                sHTMLText = sHTML
                lnDrillHTMLs = InStr(LCase(sHTMLText), "javascript:openwindownew(" & Chr(34)) + 26
                While lnDrillHTMLs
                    Try
                        sHTMLText = sHTMLText.Substring(lnDrillHTMLs - 1)
                        x = ""
                    Catch ex As Exception
                        Exit While
                    End Try

                    ' The html, htm and php tests here run on the text as it stands, not
                    ' lower-cased, while the cut positions come from the lower-cased copy.
                    If InStr(sHTMLText.Substring(0, InStr(sHTMLText, Chr(34) & ",")), "html") Then
                        x = sHTMLText.Substring(0, InStr(LCase(sHTMLText).Substring(0, InStr(sHTMLText, Chr(34) & ",")), "html") - 1) & "html"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(5) += 1
                    ElseIf InStr(sHTMLText.Substring(0, InStr(sHTMLText, Chr(34) & ",")), "htm") Then
                        x = sHTMLText.Substring(0, InStr(LCase(sHTMLText).Substring(0, InStr(sHTMLText, Chr(34) & ",")), "htm") - 1) & "htm"
                        AddHTMLLink(x)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(5) += 1
                    ElseIf InStr(sHTMLText.Substring(0, InStr(LCase(sHTMLText), Chr(34) & ",")), "php") Then
                        x = sHTMLText.Substring(0, InStr(LCase(sHTMLText).Substring(0, InStr(sHTMLText, Chr(34) & ",")), "php") - 1) & "php"
                        ' DrillMore queues the link in PHPs with the layer setting minus one.
                        DrillMore(x, CInt(fMain.txtDrillingLayers.Text))
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(5) += 1
                    Else
                        If x = "" Then
                            For Each aTemp In sFilesTypes
                                If InStr(LCase(sHTMLText).Substring(0, InStr(LCase(sHTMLText), Chr(34) & ",")), aTemp.Substring(1)) Then x = sHTMLText.Substring(0, InStr(LCase(sHTMLText).Substring(0, InStr(LCase(sHTMLText), Chr(34) & ",")), aTemp.Substring(1)) - 1) & aTemp.Substring(1) : Exit For
                            Next aTemp
                        End If

                        If x <> "" Then
                            AddItem(x, sDrillTextLink)
                            If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(5) += 1
                        End If
                    End If

                    sHTMLText = sHTMLText.Substring(1)
                    If InStr(LCase(sHTMLText), "javascript:openwindownew(" & Chr(34)) = 0 Then Exit While
                    lnDrillHTMLs = InStr(LCase(sHTMLText), "javascript:openwindownew(" & Chr(34)) + 26
                End While
            End If

            If fMain.chkMethod5.Checked = True Then
                MSGLOG("[Root layer] Serching method V (Images)...")
                sHTMLText = sHTML
                lnDrillHTMLs = InStr(LCase(sHTMLText), "<img src=" & Chr(34)) + 10
                While lnDrillHTMLs
                    Try
                        sHTMLText = sHTMLText.Substring(lnDrillHTMLs - 1)
                        x = ""
                    Catch ex As Exception
                        Exit While
                    End Try
                    If x = "" Then
                        Dim aTemp1 As String
                        For Each aTemp1 In sFilesTypes
                            If InStr(LCase(sHTMLText).Substring(0, InStr(LCase(sHTMLText), Chr(34))), aTemp1.Substring(1)) Then x = sHTMLText.Substring(0, InStr(LCase(sHTMLText).Substring(0, InStr(LCase(sHTMLText), Chr(34))), aTemp1.Substring(1)) - 1) & aTemp1.Substring(1) : Exit For
                        Next aTemp1
                    End If

                    If x <> "" Then
                        AddItem(x, sDrillTextLink)
                        If fMain.chkStatistics.Checked = True Then cDrillingStat.iMethodsHits(5) += 1
                    End If
                    sHTMLText = sHTMLText.Substring(1)
                    If InStr(LCase(sHTMLText), "<img src=" & Chr(34)) = 0 Then Exit While
                    lnDrillHTMLs = InStr(LCase(sHTMLText), "<img src=" & Chr(34)) + 10
                End While
            End If

            ' Set to -1 on this path and again in the Catch, so the value is the same whichever
            ' way the drill ends.
            iUsingWebBrowser = -1

        Catch ex As Exception
            MSGLOG("[TextDrill] Error while drilling! - " & ex.Message)
            If Not stream Is Nothing Then stream.Close()
            If Not dwn Is Nothing Then dwn.Close()
            If Not reader Is Nothing Then reader.Close()
            ' tmrPHPs_Tick took the page off the queue when it navigated.
            iErrors += 1
            iUsingWebBrowser = -1
        End Try

    End Sub

    ''' <summary>
    ''' Reassigns each found file's icon from the last four characters of its address: the first
    ''' file-type row whose text contains them gives its ImageIndex, and icon 0 remains when none
    ''' does. E.g. a.jpeg gives jpeg, which matches a row whose text contains jpeg. Each row text
    ''' must be at least four characters long, or Substring throws.
    ''' </summary>
    Public Sub UpdateFilesIcons()

        Dim y As ListViewItem, x As String, aTemp As ListViewItem
        For Each y In fMain.lstSnatchedFiles.Items
            y.ImageIndex = 0
            x = y.Text.Substring(Len(y.Text) - 4, 4)
            For Each aTemp In fMain.lstFileTypes.Items
                If InStr(aTemp.Text, x) Then y.ImageIndex = aTemp.ImageIndex : Exit For
            Next aTemp
        Next y

    End Sub

    ''' <summary>
    ''' Applies the background image of the chosen swatch button, numbered 1 to 7 in
    ''' iSelectTitleBackgroundImageIndex, to every title label and title checkbox, and moves the
    ''' arrow picture to 3 pixels below that button's top. Any other index leaves oImage as Nothing,
    ''' which clears the title images and leaves the arrow where it was.
    ''' </summary>
    Public Sub UpdateTitlesBackgroundImage()

        Dim oImage As Image
        Select Case iSelectTitleBackgroundImageIndex
            Case 1
                oImage = fMain.btnBackground1.BackgroundImage
                fMain.picPanelBackgroundArrow.Top = fMain.btnBackground1.Top + 3
            Case 2
                oImage = fMain.btnBackground2.BackgroundImage
                fMain.picPanelBackgroundArrow.Top = fMain.btnBackground2.Top + 3
            Case 3
                oImage = fMain.btnBackground3.BackgroundImage
                fMain.picPanelBackgroundArrow.Top = fMain.btnBackground3.Top + 3
            Case 4
                oImage = fMain.btnBackground4.BackgroundImage
                fMain.picPanelBackgroundArrow.Top = fMain.btnBackground4.Top + 3
            Case 5
                oImage = fMain.btnBackground5.BackgroundImage
                fMain.picPanelBackgroundArrow.Top = fMain.btnBackground5.Top + 3
            Case 6
                oImage = fMain.btnBackground6.BackgroundImage
                fMain.picPanelBackgroundArrow.Top = fMain.btnBackground6.Top + 3
            Case 7
                oImage = fMain.btnBackground7.BackgroundImage
                fMain.picPanelBackgroundArrow.Top = fMain.btnBackground7.Top + 3
        End Select

        With fMain
            .lblT4.BackgroundImage = oImage
            .lblT1.BackgroundImage = oImage
            .chkWebSiteAddress.Image = oImage
            .lblT2.BackgroundImage = oImage
            .lblT8.BackgroundImage = oImage
            .chkLog.Image = oImage
            .lblTHTMLs.BackgroundImage = oImage
            .chkSettings.Image = oImage
            .lblT1.BackgroundImage = oImage
            .chkHTMLs.Image = oImage
            .btnShowLogAndHTMLs.BackgroundImage = oImage
        End With

    End Sub
    ''' <summary>
    ''' Switches the titles from images to a flat colour. The images are removed first because a
    ''' background image covers BackColor; btnTitlesColor takes the same colour so the button shows
    ''' the current choice.
    ''' </summary>
    Public Sub UpdateTitlesColor(ByVal SelectedColor As Color)

        With fMain
            If Not fMain Is Nothing Then
                If Not .lblT1 Is Nothing Then
                    .lblT1.BackgroundImage = Nothing
                    .chkWebSiteAddress.Image = Nothing
                    .lblT2.BackgroundImage = Nothing
                    .lblT8.BackgroundImage = Nothing
                    .chkLog.Image = Nothing
                    .lblTHTMLs.BackgroundImage = Nothing
                    .chkSettings.Image = Nothing
                    .lblT1.BackgroundImage = Nothing
                    .lblT4.BackgroundImage = Nothing
                    .chkHTMLs.Image = Nothing
                    .btnShowLogAndHTMLs.BackgroundImage = Nothing
                End If
                .btnTitlesColor.BackColor = SelectedColor
                .lblT1.BackColor = SelectedColor
                .lblT2.BackColor = SelectedColor
                .lblT4.BackColor = SelectedColor
                .lblT8.BackColor = SelectedColor
                .lblTHTMLs.BackColor = SelectedColor
                .chkSettings.BackColor = SelectedColor
                .chkWebSiteAddress.BackColor = SelectedColor
                .chkHTMLs.BackColor = SelectedColor
                .chkLog.BackColor = SelectedColor
            End If
        End With

    End Sub
    ''' <summary>
    ''' Gives the three splitters one colour; LoadSettings calls this with the colour stored for
    ''' btnSplittersColor.
    ''' </summary>
    Public Sub UpdateSplittersColor(ByVal SelectedColor As Color)

        With fMain
            .spltLogHTMLs.BackColor = SelectedColor
            .spltLogSnatched.BackColor = SelectedColor
            .spltSnatchedfilesDownloads.BackColor = SelectedColor
        End With

    End Sub

    ''' <summary>
    ''' Shows the six hit counters, slots 0 to 4 as methods 1 to 5 and slot 5 as PHPs, plus their
    ''' sum; nothing changes when no statistics object exists. E.g. counts 3, 0, 1, 0, 2 and 4 show
    ''' Total hits - 10.
    ''' </summary>
    Public Sub UpdateStatistics()

        If Not cDrillingStat Is Nothing Then
            fMain.lblStatistics.Text = "Drilling statistics:" & vbCrLf & "Method 1 - " & cDrillingStat.iMethodsHits(0) & _
                                        vbCrLf & "Method 2 - " & cDrillingStat.iMethodsHits(1) & _
                                        vbCrLf & "Method 3 - " & cDrillingStat.iMethodsHits(2) & _
                                        vbCrLf & "Method 4 - " & cDrillingStat.iMethodsHits(3) & _
                                        vbCrLf & "Method 5 - " & cDrillingStat.iMethodsHits(4) & _
                                        vbCrLf & "PHPs - " & cDrillingStat.iMethodsHits(5) & _
                                        vbCrLf & "Total hits - " & (cDrillingStat.iMethodsHits(0) + cDrillingStat.iMethodsHits(1) + cDrillingStat.iMethodsHits(2) + cDrillingStat.iMethodsHits(3) + cDrillingStat.iMethodsHits(4) + cDrillingStat.iMethodsHits(5))
        End If

    End Sub
    ''' <summary>
    ''' Sets the icon and check box of one found-file row, calling itself again through OnUIThread
    ''' when reached from a worker. Only icon 1 also writes sLocalFilename into column 4, the local
    ''' path column that SaveSettingsThread stores.
    ''' </summary>
    Public Sub UpdateItemImageIndex(ByVal iItemIndex As Integer, ByVal iImageIndex As Integer, Optional ByVal bItemChecked As Boolean = True, Optional ByVal sLocalFilename As String = "")
        If fMain.InvokeRequired Then OnUIThread(Sub() UpdateItemImageIndex(iItemIndex, iImageIndex, bItemChecked, sLocalFilename)) : Exit Sub
        fMain.lstSnatchedFiles.Items(iItemIndex).ImageIndex = iImageIndex
        fMain.lstSnatchedFiles.Items(iItemIndex).Checked = bItemChecked
        If iImageIndex = 1 Then fMain.lstSnatchedFiles.Items(iItemIndex).SubItems(4).Text = sLocalFilename
    End Sub
    ''' <summary>
    ''' Writes progress text into column 1 and speed into column 2 unless column 1 already reads
    ''' Finished or contains Skipped or Error, so a late update from a download thread cannot
    ''' overwrite a final status.
    ''' </summary>
    Public Sub UpdateItemDownload(ByVal iItemIndex As Integer, ByVal sDownload As String, ByVal sSpeed As String)
        If fMain.InvokeRequired Then OnUIThread(Sub() UpdateItemDownload(iItemIndex, sDownload, sSpeed)) : Exit Sub
        If fMain.lstSnatchedFiles.Items(iItemIndex).SubItems(1).Text <> "Finished" And InStr(fMain.lstSnatchedFiles.Items(iItemIndex).SubItems(1).Text, "Skipped") = 0 And InStr(fMain.lstSnatchedFiles.Items(iItemIndex).SubItems(1).Text, "Error") = 0 Then
            fMain.lstSnatchedFiles.Items(iItemIndex).SubItems(1).Text = sDownload
            fMain.lstSnatchedFiles.Items(iItemIndex).SubItems(2).Text = sSpeed
        End If
    End Sub
    ''' <summary>
    ''' Readies ProgressBars(0) for a page download, on the UI thread. A length of -1 means the
    ''' server sent none. Maximum 1 then keeps the bar still, since it only moves when Maximum is
    ''' above 1.
    ''' </summary>
    Public Sub StartPageProgress(ByVal lContentLength As Long)
        If fMain.InvokeRequired Then OnUIThread(Sub() StartPageProgress(lContentLength)) : Exit Sub
        ProgressBars(0).Value = 0
        If lContentLength <> -1 Then
            ProgressBars(0).Maximum = lContentLength
        Else
            ProgressBars(0).Maximum = 1
        End If
    End Sub
    ''' <summary>
    ''' Moves ProgressBars(0) on by the bytes just read, on the UI thread.
    ''' </summary>
    Public Sub UpdatePageProgress(ByVal iBytesRead As Integer)
        If fMain.InvokeRequired Then OnUIThread(Sub() UpdatePageProgress(iBytesRead)) : Exit Sub
        ' With Maximum 1 the bar does not move. Otherwise reads add up until the sum would pass
        ' Maximum, which is then used instead: with Maximum 2500, three reads of 1000 leave Value
        ' at 1000, 2000 and then 2500.
        If ProgressBars(0).Maximum > 1 Then
            If ProgressBars(0).Value + iBytesRead <= ProgressBars(0).Maximum Then
                ProgressBars(0).Value += iBytesRead
            Else
                ProgressBars(0).Value = ProgressBars(0).Maximum
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the state flag for one thread slot; it touches no control, so it needs no
    ''' marshalling.
    ''' </summary>
    Public Sub UpdateThread(ByVal iThreadIndex As Integer, ByVal bThreadState As Boolean)
        bThreads(iThreadIndex) = bThreadState
    End Sub

    ''' <summary>
    ''' Adds a time-stamped row to lstLog and, while chkLogToFile is ticked, appends the same
    ''' message with date and time to the file named in txtLogFilePath. It marshals itself to the UI
    ''' thread first, so a worker calling it waits until its row has been added.
    ''' </summary>
    Public Sub MSGLOG(ByVal sMessages As String, Optional ByVal bBeep As Boolean = False)
        If fMain.InvokeRequired Then OnUIThread(Sub() MSGLOG(sMessages, bBeep)) : Exit Sub

        Dim m As New Threading.Mutex
        m.WaitOne()

        ' The optional beep marks messages the user should notice, such as a missing file or
        ' viewer in PreviewPicture.
        If bBeep Then Beep()

        Dim y As ListViewItem = New ListViewItem(Now.ToLongTimeString)
        y.SubItems.Add(sMessages)

        ' Above 5000 rows the oldest is removed before the new one is added, so the list peaks at
        ' 5001 rows.
        If fMain.lstLog.Items.Count > MAXLOGHTMLSLENTH Then
            fMain.lstLog.Items(0).Remove()
        End If
        fMain.lstLog.Items.Add(y)
        fMain.lstLog.EnsureVisible(fMain.lstLog.Items.Count - 1)

        If fMain.chkLogToFile.Checked Then
            Try
                ' AppendText creates the file when it does not exist and adds to its end
                ' otherwise.
                Dim appender As StreamWriter = File.AppendText(fMain.txtLogFilePath.Text)
                appender.WriteLine(Now.ToString & " - " & sMessages)
                appender.Flush()
                appender.Close()
            Catch ex As Exception
                ' The box is unticked before the failure is logged, so the recursive MSGLOG call
                ' below does not try the file again.
                fMain.chkLogToFile.Checked = False
                MSGLOG("Error - Uable to write log to file - " & ex.ToString)
            End Try
        End If

        m.ReleaseMutex()
        m.Close()

    End Sub

    ''' <summary>
    ''' Disables every input that could change a run's settings and shows the wait cursor;
    ''' btnStopDownloading is not among them. It marshals itself first, so workers may call it.
    ''' </summary>
    Public Sub LockForm()
        If fMain.InvokeRequired Then OnUIThread(AddressOf LockForm) : Exit Sub

        With fMain
            .Cursor = Cursors.WaitCursor
            .lstFileTypes.Enabled = False
            .cmbWebAdress.Enabled = False
            .txtDownloadPath.Enabled = False
            .txtDrillingLayers.Enabled = False
            .txtDownloadingThreads.Enabled = False
            .btnDownload.Enabled = False
            .btnDigIn.Enabled = False
            .btnSetDefaultFileTypes.Enabled = False
            .btnBrowseDownloadPath.Enabled = False
            .chkMethod1.Enabled = False
            .chkMethod2.Enabled = False
            .chkMethod3.Enabled = False
            .chkMethod5.Enabled = False
            .chkPHPs.Enabled = False
            .cmbExistingFiles.Enabled = False
            .chkMethod4.Enabled = False
            .numThreadsTimeout.Enabled = False
            .chkAddHtmlToFilename.Enabled = False
            .btnAddFileType.Enabled = False
            .btnNewList.Enabled = False
            .btnEditFileType.Enabled = False
            .btnDefaultSettings.Enabled = False
            .btnSaveSettings.Enabled = False
            .chkStatistics.Enabled = False
        End With

    End Sub
    ''' <summary>
    ''' Re-enables the inputs LockForm disabled plus the list's context menu items, turns
    ''' tmrDrillingInfo off, hides the animation panel and rebuilds the progress panel with no bars
    ''' and no tracker. Download is enabled only when lstSnatchedFiles has rows, and the menu's Stop
    ''' item is disabled.
    ''' </summary>
    Public Sub UnLockForm()
        If fMain.InvokeRequired Then OnUIThread(AddressOf UnLockForm) : Exit Sub

        With fMain
            .Cursor = Cursors.Default
            .lstFileTypes.Enabled = True
            .cmbWebAdress.Enabled = True
            .txtDownloadPath.Enabled = True
            .txtDrillingLayers.Enabled = True
            .txtDownloadingThreads.Enabled = True
            If .lstSnatchedFiles.Items.Count > 0 Then .btnDownload.Enabled = True Else .btnDownload.Enabled = False
            .btnDigIn.Enabled = True
            .chkPHPs.Enabled = True
            .btnSetDefaultFileTypes.Enabled = True
            .btnBrowseDownloadPath.Enabled = True
            .chkMethod1.Enabled = True
            .chkMethod2.Enabled = True
            .chkMethod3.Enabled = True
            .chkMethod4.Enabled = True
            .chkMethod5.Enabled = True
            .cmbExistingFiles.Enabled = True
            .tmrDrillingInfo.Enabled = False
            .numThreadsTimeout.Enabled = True
            .chkAddHtmlToFilename.Enabled = True
            .btnAddFileType.Enabled = True
            .btnNewList.Enabled = True
            .lstSnatchedFiles.Enabled = True
            .conmnuitmRemoveByStr.Enabled = True
            .conmnuitmClearList.Enabled = True
            .conmnuitmSavesettings.Enabled = True
            .conmnuitmRemoveByStr.Enabled = True
            .conmnuitmActionsDownload.Enabled = True
            .conmnuitmActionsDrill.Enabled = True
            .conmnuitmActionsStop.Enabled = False
            .conmnuitmSelectAll.Enabled = True
            .conmnuitmSelectNone.Enabled = True
            .conmnuitmOpenFiles.Enabled = True
            .conmnuitmOpenFiles.Enabled = True
            .panAnimations.Visible = False
            .btnEditFileType.Enabled = True
            .btnDefaultSettings.Enabled = True
            .btnSaveSettings.Enabled = True
            .chkStatistics.Enabled = True
            InitProgressBars(0)
            trkTracker = Nothing
        End With

    End Sub

    ''' <summary>
    ''' Runs SaveSettingsThread on T2. T2 is the slot LoadSettings also runs on, so a load or save
    ''' still running is aborted before the new thread starts.
    ''' </summary>
    Public Sub SaveSettings()

        If Not T2 Is Nothing Then
            If T2.IsAlive Then
                T2.Abort()
            End If
        End If
        T2 = New Threading.Thread(AddressOf SaveSettingsThread)
        T2.Start()

    End Sub
    ''' <summary>
    ''' Runs on T2 and writes every setting, plus the file-type, found-file, address and tracker
    ''' lists, under HKEY_LOCAL_MACHINE\SOFTWARE\JALRENIA\Snootch.
    ''' </summary>
    Public Sub SaveSettingsThread()
        ' All of the work runs on the UI thread because it reads and changes controls throughout;
        ' T2 only starts it and waits inside Invoke until it finishes.
        If fMain.InvokeRequired Then OnUIThread(AddressOf SaveSettingsThread) : Exit Sub

        Try
            Dim reg As Microsoft.Win32.RegistryKey
            Dim regSave As Microsoft.Win32.RegistryKey
            ' Opening a key under HKEY_LOCAL_MACHINE with True asks for write access; a denied
            ' open throws and lands in the Catch, which logs it and unlocks the form.
            reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE", True)

            Dim name As String
            Dim bJALRENIA As Boolean = False
            ' Each level is looked up among the subkey names and created when absent. CreateSubKey
            ' also opens a key that already exists, so both branches for the second level end with
            ' the same writable key.
            For Each name In reg.GetSubKeyNames
                If name = "JALRENIA" Then bJALRENIA = True : Exit For
            Next name

            If bJALRENIA = False Then
                reg = reg.CreateSubKey("JALRENIA")
            Else
                reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\JALRENIA", True)
            End If
            bJALRENIA = False
            For Each name In reg.GetSubKeyNames
                If name = "Snootch" Then bJALRENIA = True : Exit For
            Next name

            If bJALRENIA = False Then
                reg = reg.CreateSubKey("Snootch")
            Else
                reg = reg.CreateSubKey("Snootch")
            End If

            With fMain
                LockForm()
                ' Centres the saving panel: a form 500 wide and a panel 200 wide give Left = 250 -
                ' 100 = 150, and Top is worked out the same way.
                .panSaving.Left = (.Width / 2) - (.panSaving.Width / 2)
                .panSaving.Top = (.Height / 2) - (.panSaving.Height / 2)
                .panSaving.Visible = True
                .lblT17.Text = "Saving settings, please wait..."
                .panSaving.BringToFront()
                reg.SetValue("Download_Path", .txtDownloadPath.Text)
                reg.SetValue("Last_Link", .cmbWebAdress.Text)
                reg.SetValue("Dirlling_Layers", .txtDrillingLayers.Text)
                reg.SetValue("Threads_Count", .txtDownloadingThreads.Text)
                ' Bounds are stored only in the Normal state, so a maximized window keeps the last
                ' normal bounds for the next start.
                If .WindowState = FormWindowState.Normal Then
                    reg.SetValue("Form_Left", .Left)
                    reg.SetValue("Form_Top", .Top)
                    reg.SetValue("Form_Width", .Width)
                    reg.SetValue("Form_Height", .Height)
                End If
                ' Stored as five Booleans joined by ;, e.g. True;False;True;True;True, in the
                ' order LoadSettings splits them back into chkMethod1 to chkMethod5.
                reg.SetValue("Active_Methods", .chkMethod1.Checked & ";" & .chkMethod2.Checked & ";" & .chkMethod3.Checked & ";" & .chkMethod4.Checked & ";" & .chkMethod5.Checked)
                reg.SetValue("chkWebSiteAddress", .chkWebSiteAddress.Checked)
                reg.SetValue("chkSettings", .chkSettings.Checked)
                reg.SetValue("chkLog", .chkLog.Checked)
                reg.SetValue("chkProgressBars", .chkProgressBars.Checked)
                reg.SetValue("chkAddHtmlToFilename", .chkAddHtmlToFilename.Checked)
                reg.SetValue("chkHTMLs", .chkHTMLs.Checked)
                reg.SetValue("chkStatistics", .chkStatistics.Checked)
                reg.SetValue("chkExternalViewer", .chkExternalViewer.Checked)
                reg.SetValue("txtExternalPicturesViewerPath", .txtExternalPicturesViewerPath.Text)
                reg.SetValue("chkLogToFile", .chkLogToFile.Checked)
                reg.SetValue("txtLogFilePath", .txtLogFilePath.Text)
                reg.SetValue("cmbToolbatLocation", .cmbToolbarLocation.Text)
                reg.SetValue("panButtons", .panButtons.Visible)
                reg.SetValue("cmbOverwrite", .cmbExistingFiles.SelectedIndex)
                ' Colours are stored as ARGB integers and read back through Color.FromArgb.
                reg.SetValue("TitlesBackgroundColor", .btnTitlesColor.BackColor.ToArgb)
                reg.SetValue("SplittersBackgroundColor", .btnSplittersColor.BackColor.ToArgb)
                reg.SetValue("rdbtnTitleImage", .rdbtnTitleImage.Checked)
                reg.SetValue("iSelectTitleBackgroundImageIndex", iSelectTitleBackgroundImageIndex)
                reg.SetValue("MovieplayerPath", .txtMoviePlayerPath.Text)
                reg.SetValue("Drill_PHPs", .chkPHPs.Checked)
                reg.SetValue("Log_Height", .lstLog.Height)
                reg.SetValue("Threads_Timeout", .numThreadsTimeout.Text)
                ' SetValue stores the window state as its name, Normal or Maximized, which
                ' LoadSettings matches as strings; a minimized window writes nothing, so the state
                ' saved before stays.
                If .WindowState <> FormWindowState.Minimized Then reg.SetValue("Form_WindowState", .WindowState)

                ' The list subkeys are deleted and rebuilt so rows removed since the last save
                ' leave no stale values behind.
                If Not reg.OpenSubKey("Files_Types") Is Nothing Then
                    reg.DeleteSubKey("Files_Types")
                End If
                regSave = reg.CreateSubKey("Files_Types")
                regSave.SetValue("Files_Types_Count", .lstFileTypes.Items.Count)
                Dim y As ListViewItem
                For Each y In .lstFileTypes.Items
                    ' Values are named by row index, e.g. FileType2_Text for the third row,
                    ' matching the loop from 0 to count - 1 in LoadSettings.
                    regSave.SetValue("FileType" & y.Index & "_Text", y.Text)
                    regSave.SetValue("FileType" & y.Index & "_Title", y.SubItems(1).Text)
                    regSave.SetValue("FileType" & y.Index & "_ImageIndex", y.ImageIndex)
                    regSave.SetValue("FileType" & y.Index & "_Checked", y.Checked)
                Next y

                If Not reg.OpenSubKey("Snatched_Items") Is Nothing Then
                    reg.DeleteSubKey("Snatched_Items")
                End If
                regSave = reg.CreateSubKey("Snatched_Items")
                regSave.SetValue("Snatched_Items_Count", .lstSnatchedFiles.Items.Count)
                For Each y In .lstSnatchedFiles.Items
                    regSave.SetValue("Item" & y.Index & "_Text", y.Text)
                    regSave.SetValue("Item" & y.Index & "_Subitem", y.SubItems(1).Text)
                    regSave.SetValue("Item" & y.Index & "_ImageIndex", y.ImageIndex)
                    regSave.SetValue("Item" & y.Index & "_Checked", y.Checked)
                    regSave.SetValue("Item" & y.Index & "_Filesize", y.SubItems(3).Text)
                    regSave.SetValue("Item" & y.Index & "_LocalFilePath", y.SubItems(4).Text)
                Next y

                ' Web_Adress is not cleared first, but LoadSettings reads only the first
                ' Web_Adress_Count items, so extra values from an older, longer list are ignored.
                regSave = reg.CreateSubKey("Web_Adress")
                regSave.SetValue("Web_Adress_Count", .cmbWebAdress.Items.Count)
                Dim i As Integer = 0
                For Each name In .cmbWebAdress.Items
                    regSave.SetValue("Item" & i & "_Text", name)
                    i += 1
                Next name

                regSave = reg.CreateSubKey("Tracker")
                ' The tracker limits come from trkInfo, which LoadSettings fills from this key and
                ' InitProgressBars copies into each new tracker.
                regSave.SetValue("Upper_Limit", trkInfo.iUpper)
                regSave.SetValue("Lower_Limit", trkInfo.iLower)
                regSave.SetValue("Max", trkInfo.iMax)
                regSave.SetValue("Min", trkInfo.iMin)

                ' Running downloads keep the form locked, their progress bars and the tracker.
                If Not .tmrDownloads.Enabled Then UnLockForm()
                .panSaving.Visible = False
            End With

            reg.Close()
            regSave.Close()
            MSGLOG("Settings saved successfully!")
            ' Clearing T2 lets the next SaveSettings start without an Abort check on a finished
            ' thread.
            T2 = Nothing

        Catch ex As Exception
            MSGLOG("Error while saving settings! - " & ex.Message)
            If Not fMain.tmrDownloads.Enabled Then UnLockForm()
            fMain.panSaving.Visible = False
            T2 = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Reads the values SaveSettingsThread stored back into the form, with a default for each
    ''' missing value. With no saved key it returns before touching the form, leaving the designer's
    ''' values.
    ''' </summary>
    Public Sub LoadSettings()

        Dim lsvItem As ListViewItem
        Dim a, b As Integer
        Dim reg, regLoad As Microsoft.Win32.RegistryKey
        Dim sActiveMethods As String, Temp() As String

        ' This starts on T2 while the main window opens. It waits until the window has loaded, since
        ' Mono scales the window's size as it loads, and Mono records the window's thread only after
        ' Load: until then InvokeRequired reads False on T2 too.
        Do Until fMain.InvokeRequired OrElse Threading.Thread.CurrentThread IsNot T2
            Threading.Thread.Sleep(10)
        Loop
        ' Once the window's thread is known the rest runs on it; a call made on the UI thread
        ' itself leaves the wait loop at once and falls through here.
        If fMain.InvokeRequired Then OnUIThread(AddressOf LoadSettings) : Exit Sub

        Try

            reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\JALRENIA\Snootch", True)
            If reg Is Nothing Then Exit Sub

            With fMain
                LockForm()
                .lblT17.Text = "Loading settings, Please wait..."
                .panSaving.Left = (.Width / 2) - (.panSaving.Width / 2)
                .panSaving.Top = (.Height / 2) - (.panSaving.Height / 2)
                .panSaving.Visible = True
                .panSaving.BringToFront()

                .txtDownloadPath.Text = reg.GetValue("Download_Path", Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\Snootch Downloads")
                ' An empty stored path falls back to the desktop folder as well, not only a
                ' missing value.
                If .txtDownloadPath.Text = "" Then .txtDownloadPath.Text = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\Snootch Downloads"

                regLoad = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\JALRENIA\Snootch\Files_Types", True)
                If Not regLoad Is Nothing Then
                    ' A positive count clears the list before the stored rows are added; a count
                    ' of 0 loads the default file types through the button handler instead.
                    b = CInt(regLoad.GetValue("Files_Types_Count", 0))
                    If b > 0 Then
                        .lstFileTypes.Items.Clear()
                    Else
                        .btnSetDefaultFileTypes_Click(Nothing, Nothing)
                    End If

                    For a = 0 To b - 1
                        lsvItem = New ListViewItem(regLoad.GetValue("FileType" & a & "_Text", "").ToString)
                        lsvItem.SubItems.Add(regLoad.GetValue("FileType" & a & "_Title", ""))
                        ' SetValue stored these Booleans as text, so ToString and CBool turn True
                        ' or False back into Booleans.
                        lsvItem.Checked = CBool(regLoad.GetValue("FileType" & a & "_Checked", False).ToString)
                        lsvItem.ImageIndex = CInt(regLoad.GetValue("FileType" & a & "_ImageIndex", 0).ToString)
                        .lstFileTypes.Items.Add(lsvItem)
                    Next a
                End If


                .cmbWebAdress.Text = reg.GetValue("Last_Link", "")
                .txtDrillingLayers.Text = reg.GetValue("Dirlling_Layers", 1)
                .txtDownloadingThreads.Text = reg.GetValue("Threads_Count", 2)
                .chkWebSiteAddress.Checked = CBool(reg.GetValue("chkWebSiteAddress", True))
                .chkSettings.Checked = CBool(reg.GetValue("chkSettings", True))
                .chkLog.Checked = CBool(reg.GetValue("chkLog", True))
                .chkAddHtmlToFilename.Checked = CBool(reg.GetValue("chkAddHtmlToFilename", True))
                .cmbExistingFiles.SelectedIndex = CInt(reg.GetValue("cmbOverwrite", 0))
                .chkPHPs.Checked = CBool(reg.GetValue("Drill_PHPs", True))
                .chkProgressBars.Checked = CBool(reg.GetValue("chkProgressBars", True))
                .chkHTMLs.Checked = CBool(reg.GetValue("chkHTMLs", True))
                .chkStatistics.Checked = CBool(reg.GetValue("chkStatistics", True))
                .chkLogToFile.Checked = CBool(reg.GetValue("chkLogToFile", False))
                .txtLogFilePath.Text = CStr(reg.GetValue("txtLogFilePath", Application.StartupPath & "\System.log"))
                .chkExternalViewer.Checked = CBool(reg.GetValue("chkExternalViewer", False))
                .txtExternalPicturesViewerPath.Text = CStr(reg.GetValue("txtExternalPicturesViewerPath", ""))
                .panButtons.Visible = CBool(reg.GetValue("panButtons", True))
                .cmbToolbarLocation.Text = CStr(reg.GetValue("cmbToolbatLocation", "Left"))
                iSelectTitleBackgroundImageIndex = CInt(reg.GetValue("iSelectTitleBackgroundImageIndex", 4))
                .btnTitlesColor.BackColor = Color.FromArgb(CInt(reg.GetValue("TitlesBackgroundColor", Color.Gainsboro.ToArgb)))
                .btnSplittersColor.BackColor = Color.FromArgb(CInt(reg.GetValue("SplittersBackgroundColor", Color.Gainsboro.ToArgb)))
                .rdbtnTitleImage.Checked = CBool(reg.GetValue("rdbtnTitleImage", False))
                ' With the image option off, the colour option is selected and the stored title
                ' colour applied to every title.
                If .rdbtnTitleImage.Checked = False Then .rdbtnTitlesColor.Checked = True : UpdateTitlesColor(Color.FromArgb(CInt(reg.GetValue("TitlesBackgroundColor", Color.Gainsboro.ToArgb))))
                UpdateSplittersColor(.btnSplittersColor.BackColor)
                .numThreadsTimeout.Text = CStr(reg.GetValue("Threads_Timeout", 30))
                .lstLog.Height = CInt(reg.GetValue("Log_Height", 20))
                .txtMoviePlayerPath.Text = CStr(reg.GetValue("MovieplayerPath", ""))
                ' An empty player path falls back to a fixed path when a file exists there.
                If .txtMoviePlayerPath.Text = "" And File.Exists("C:\Program Files\Windows Media Player\wmplayer.exe") Then .txtMoviePlayerPath.Text = "C:\Program Files\Windows Media Player\wmplayer.exe"
                ' Bounds default to 522 by 600 at the screen origin when they were never saved.
                .Width = CInt(reg.GetValue("Form_Width", 522))
                .Height = CInt(reg.GetValue("Form_Height", 600))
                .Left = CInt(reg.GetValue("Form_Left", 0))
                .Top = CInt(reg.GetValue("Form_Top", 0))
                ' Only the names Normal and Maximized are matched; any other stored text leaves
                ' the window state as it is.
                Select Case reg.GetValue("Form_WindowState", "")
                    Case "Normal"
                        .WindowState = FormWindowState.Normal
                    Case "Maximized"
                        .WindowState = FormWindowState.Maximized
                End Select

                ' The five flags come back in the order SaveSettingsThread joined them; a stored
                ' value with fewer than five parts throws here and ends the load in the Catch.
                sActiveMethods = reg.GetValue("Active_Methods", "True;True;True;True;True")
                Temp = sActiveMethods.Split(";")
                .chkMethod1.Checked = CBool(Temp(0))
                .chkMethod2.Checked = CBool(Temp(1))
                .chkMethod3.Checked = CBool(Temp(2))
                .chkMethod4.Checked = CBool(Temp(3))
                .chkMethod5.Checked = CBool(Temp(4))

                regLoad = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\JALRENIA\Snootch\Snatched_Items", True)
                If Not regLoad Is Nothing Then
                    b = CInt(regLoad.GetValue("Snatched_Items_Count", 0))
                    ' The loop runs one index past the stored count. That index has no stored
                    ' text, reads as New_Item and is not added, so only the saved rows reach the
                    ' list.
                    For a = 0 To b
                        lsvItem = New ListViewItem(regLoad.GetValue("Item" & a & "_Text", "New_Item").ToString)
                        lsvItem.SubItems.Add(regLoad.GetValue("Item" & a & "_Subitem", "NewItem"))
                        lsvItem.ImageIndex = CInt(regLoad.GetValue("Item" & a & "_ImageIndex", 0))
                        ' Column 2, the speed column, starts empty so the columns match AddItem's
                        ' layout: address, status, speed, size and local path.
                        lsvItem.SubItems.Add("")
                        lsvItem.SubItems.Add(regLoad.GetValue("Item" & a & "_Filesize", "Unknown"))
                        ' Any restored row whose icon is not 3 enables Download; 3 is the icon
                        ' VerifyLinks gives a dead link it keeps.
                        If lsvItem.ImageIndex <> 3 Then .btnDownload.Enabled = True
                        lsvItem.Checked = CBool(regLoad.GetValue("Item" & a & "_Checked", 0))
                        lsvItem.SubItems.Add(regLoad.GetValue("Item" & a & "_LocalFilePath", ""))
                        If lsvItem.Text <> "New_Item" Then .lstSnatchedFiles.Items.Add(lsvItem)
                    Next a
                End If

                regLoad = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\JALRENIA\Snootch\Web_Adress", True)
                If Not regLoad Is Nothing Then
                    b = CInt(regLoad.GetValue("Web_Adress_Count", 0))
                    For a = 0 To b - 1
                        sActiveMethods = regLoad.GetValue("Item" & a & "_Text", "")
                        If sActiveMethods <> "" Then .cmbWebAdress.Items.Add(sActiveMethods)
                    Next a
                End If

                ' Runs the form's resize handler so the layout follows the bounds and state just
                ' restored.
                .frmMain_SizeChanged(Nothing, Nothing)

                regLoad = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\JALRENIA\Snootch\Tracker", True)
                trkInfo.iUpper = CInt(regLoad.GetValue("Upper_Limit", 250))
                trkInfo.iLower = CInt(regLoad.GetValue("Lower_Limit", 20))
                trkInfo.iMax = CInt(regLoad.GetValue("Max", 250))
                trkInfo.iMin = CInt(regLoad.GetValue("Min", 0))

                UnLockForm()
                .panSaving.Visible = False
            End With

            reg.Close()
            regLoad.Close()
            T2 = Nothing

        Catch ex As Exception
            MSGLOG("Error while loading settings! - " & ex.Message)
            UnLockForm()
            fMain.panSaving.Visible = False
            T2 = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Requests each found file's address with a 2.5 second timeout. A positive ContentLength gives
    ''' the row icon 2 and its size in kb. An error or a length of 0 or less, including -1 for a
    ''' missing length, counts as dead, and the row is removed or given icon 3 according to the
    ''' answer to the opening question. The final log line counts every dead link, whether removed
    ''' or kept.
    ''' </summary>
    Public Sub VerifyLinks()

        Try

            Dim iReturnedErrors, z, iAllFiles As Integer, y As ListViewItem, bRemoveDeadLinks As Boolean

            z = 0 : iReturnedErrors = 0 : iAllFiles = fMain.lstSnatchedFiles.Items.Count
            OnUIThread(Sub()
                           ' The question runs inside OnUIThread, whose Invoke waits, so
                           ' bRemoveDeadLinks is set before the loop reads it.
                           If MsgBox("Would you like to remove dead links?", MsgBoxStyle.YesNo, "Remove dead links") = MsgBoxResult.Yes Then bRemoveDeadLinks = True Else bRemoveDeadLinks = False
                           fMain.picAnimation.Image = GetAnimation("Saving", "Removing bad links...")

                           fMain.btnStopDownloading.Enabled = True
                       End Sub)
            MSGLOG("Verifying links, please wait...")
            OnUIThread(Sub()
                           ' One step per file: Maximum is the file count and each file ends with
                           ' PerformStep.
                           ProgressBars(0).Maximum = fMain.lstSnatchedFiles.Items.Count
                           ProgressBars(0).Value = 0
                       End Sub)
            ' Walks a copy, since under Mono the list skips the item after one removed while walked.
            For Each y In New ArrayList(fMain.lstSnatchedFiles.Items)
                Dim itemRequest As Net.HttpWebRequest = Net.WebRequest.Create(y.Text)
                ' 2500 milliseconds, so one unreachable server delays the check by about 2.5
                ' seconds per file.
                itemRequest.Timeout = 2500
                ' z counts files already checked, so the status bar shows Files - 0 / 12 while the
                ' first of twelve files is checked.
                OnUIThread(Sub() fMain.stpanDownloadsInfo.Text = "Files - " & z & " / " & iAllFiles)
                Try
                    Dim itemResponse As Net.HttpWebResponse = itemRequest.GetResponse()

                    If itemResponse.ContentLength <= 0 Then
                        OnUIThread(Sub() If bRemoveDeadLinks Then y.Remove() Else y.ImageIndex = 3)
                        iReturnedErrors += 1
                    Else
                        OnUIThread(Sub()
                                       y.ImageIndex = 2
                                       ' ContentLength / 1024 in this format gives, e.g.,
                                       ' 2,560,000 bytes as 2,500.00 kb.
                                       y.SubItems(3).Text = Format(itemResponse.ContentLength / 1024, "#,###,###,###0.00") & " kb"
                                   End Sub)
                    End If
                    ' Each response holds one of the few connections to its server until it is closed.
                    itemResponse.Close()
                Catch ex As Exception
                    OnUIThread(Sub() If bRemoveDeadLinks Then y.Remove() Else y.ImageIndex = 3)
                    iReturnedErrors += 1
                End Try
                z += 1
                OnUIThread(Sub() ProgressBars(0).PerformStep())
            Next y

            ' The bar is filled at the end even if the steps fell short of Maximum.
            OnUIThread(Sub() ProgressBars(0).Value = ProgressBars(0).Maximum)

            MSGLOG(iReturnedErrors & " items removed!")
            UnLockForm()
            OnUIThread(Sub() fMain.btnStopDownloading.Enabled = False)
            T2 = Nothing

        Catch ex As Exception
            MSGLOG("Error - " & ex.ToString)
            UnLockForm()
            OnUIThread(Sub() fMain.btnStopDownloading.Enabled = False)

        End Try

    End Sub
    ''' <summary>
    ''' Loads an embedded GIF whose resource name ends with sAnimationName and .gif, returning
    ''' Nothing when no such resource exists. A non-empty title also shows the animation panel with
    ''' that text, which changes controls, so such a call belongs on the UI thread.
    ''' </summary>
    Public Function GetAnimation(ByVal sAnimationName As String, Optional ByVal sAnimationTitle As String = "") As Bitmap

        Dim sResourcename As String = "Snootch." & sAnimationName & ".gif"

        Dim thisExe As System.Reflection.Assembly
        ' Loading the running executable from its own path gives access to its embedded resources.
        thisExe = System.Reflection.Assembly.LoadFrom(System.Windows.Forms.Application.ExecutablePath)

        If sAnimationTitle <> "" Then
            fMain.lblAnimationTitle.Text = sAnimationTitle
            fMain.panAnimations.Visible = True
        End If

        If Not thisExe Is Nothing Then
            Dim file As System.IO.Stream = thisExe.GetManifestResourceStream(sResourcename)
            If Not file Is Nothing Then
                ' FromStream keeps reading from the resource stream while the image is in use, so
                ' the stream is left open.
                Return System.Drawing.Image.FromStream(file)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Adds a page address to lstHTMLs at most once, on the UI thread. A leading quote is dropped,
    ''' any text with &lt; or &gt; is refused, and nothing is added once 5000 pages are listed. The
    ''' duplicate test compares exact text, so two addresses that differ only in case make separate
    ''' rows.
    ''' </summary>
    Public Sub AddHTMLLink(ByVal sLink As String)
        If fMain.InvokeRequired Then OnUIThread(Sub() AddHTMLLink(sLink)) : Exit Sub

        Try

            Dim y As ListViewItem

            If fMain.lstHTMLs.Items.Count < MAXLOGHTMLSLENTH Then
                If sLink.StartsWith(Chr(34)) Then sLink = sLink.Substring(1)
                If InStr(sLink, ">") Or InStr(sLink, "<") Then Exit Sub

                For Each y In fMain.lstHTMLs.Items
                    If y.Text = sLink Then Exit Sub
                Next y
                fMain.lstHTMLs.Items.Add(sLink)
            End If

        Catch ex As Exception
            MSGLOG("Uable to add HTML! - " & ex.Message)
            iErrors += 1

        End Try

    End Sub
    ''' <summary>
    ''' Accepts a link only when it is not empty and holds none of &lt; &gt; ; , ( ). The InStr
    ''' results are combined with Or as numbers, so any non-zero position makes the test true.
    ''' </summary>
    Public Function CheckValidHTMLLink(ByVal slink As String) As Boolean

        If InStr(slink, "<") Or InStr(slink, ">") Or InStr(slink, ";") Or InStr(slink, ",") Or InStr(slink, "(") Or InStr(slink, ")") Or slink = "" Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Turns a found file link into an absolute address and adds it to lstSnatchedFiles, checked,
    ''' with status New file and the icon of its extension. Quotes are removed first. The duplicate
    ''' test runs before the link is made absolute, so it matches only rows whose text equals the
    ''' link as found.
    ''' </summary>
    Public Sub AddItem(ByVal sLine As String, ByVal sFullLink As String)
        If fMain.InvokeRequired Then OnUIThread(Sub() AddItem(sLine, sFullLink)) : Exit Sub

        sLine = sLine.Replace(Chr(34), "")

        Dim y As ListViewItem

        For Each y In fMain.lstSnatchedFiles.Items
            If y.Text = sLine Then Exit Sub
        Next y

        If sLine.StartsWith("/") Then sLine = sLine.Substring(1)

        If sLine.StartsWith("./") Then sLine = sLine.Substring(2)
        If sLine.StartsWith("../") Then sLine = sLine.Substring(3)
        If InStr(sLine, "http://") <> 1 Then
            ' InStrRev keeps sFullLink up to and including its last /, so a page address gives its
            ' folder and a folder address is kept whole.
            sLine = sFullLink.Substring(0, InStrRev(sFullLink, "/")) & sLine
        End If

        ' Links holding = are refused along with those CheckValidHTMLLink rejects.
        If CheckValidHTMLLink(sLine) = False Or InStr(sLine, "=") Then Exit Sub

        If InStr(sLine.Substring(5), ":") <> 0 Then Exit Sub

        Dim aTemp As ListViewItem, x As String

        y = New ListViewItem(sLine)
        y.ImageIndex = 0
        y.Checked = True
        y.SubItems.Add("New file")
        y.SubItems.Add("")
        y.SubItems.Add("Unknown")
        y.SubItems.Add("")

        y.ImageIndex = 0
        ' The icon is chosen from the last four characters, the same rule UpdateFilesIcons applies
        ' to every row.
        x = y.Text.Substring(Len(y.Text) - 4, 4)
        For Each aTemp In fMain.lstFileTypes.Items
            If InStr(aTemp.Text, x) Then y.ImageIndex = aTemp.ImageIndex : Exit For
        Next aTemp
        fMain.lstSnatchedFiles.Items.Add(y)
        iFilesFound += 1
        fMain.lstSnatchedFiles.EnsureVisible(fMain.lstSnatchedFiles.Items.Count - 1)

    End Sub
    ''' <summary>
    ''' Entry point. It loads the saving animation, raises the per-server connection limit, starts
    ''' LoadSettings on T2 and shows the main form modally, so the program runs until that dialog
    ''' closes.
    ''' </summary>
    <STAThread()> _
    Public Sub main()

        fMain.picSaving.Image = GetAnimation("Saving")
        ' One server takes as many connections at once as the most download threads.
        Net.ServicePointManager.DefaultConnectionLimit = fMain.txtDownloadingThreads.Maximum
        T2 = New Threading.Thread(AddressOf LoadSettings)
        T2.Start()
        fMain.btnBrowseExternalViewer.Image = fMain.btnBrowseForMoviePlayer.Image
        fMain.btnBrowseLogFile.Image = fMain.btnBrowseForMoviePlayer.Image
        ' ShowDialog blocks here; meanwhile LoadSettings waits on T2 until the window has loaded
        ' and then moves its work onto the window's thread.
        fMain.ShowDialog()

    End Sub
    ''' <summary>
    ''' Rebuilds the progress panel with iProgressBarsCount bars docked at the top, each starting at
    ''' 0 and stepping by 1. ReDim makes iProgressBarsCount + 1 slots, and only slots 0 to
    ''' iProgressBarsCount - 1 receive a bar. With more than one bar it also adds a tracker docked
    ''' at the bottom, with its limits taken from trkInfo.
    ''' </summary>
    Public Sub InitProgressBars(ByVal iProgressBarsCount As Integer)

        ReDim ProgressBars(iProgressBarsCount)
        fMain.panProgressBars.Controls.Clear()
        Dim i As Integer
        For i = 0 To iProgressBarsCount - 1
            ProgressBars(i) = New ProgressBar
            ProgressBars(i).Value = 0
            ProgressBars(i).Step = 1
            ProgressBars(i).Height = 20
            ProgressBars(i).Top = iProgressBarsCount * 20
            ProgressBars(i).Dock = DockStyle.Top
            fMain.panProgressBars.Controls.Add(ProgressBars(i))
            ' Top-docked controls are laid out from the back of the z-order, so bringing each new
            ' bar to the front places it below the bars added before it.
            ProgressBars(i).BringToFront()
        Next i

        If iProgressBarsCount > 1 Then
            trkTracker = New WinControls.Tracker
            trkTracker.Visible = True
            trkTracker.Dock = DockStyle.Bottom
            trkTracker.Height = 192
            trkTracker.RefreshingTime = 1000
            trkTracker.Value = 0
            trkTracker.Maximum = trkInfo.iMax
            trkTracker.Minimum = trkInfo.iMin
            trkTracker.UpperRange = trkInfo.iUpper
            trkTracker.LowerRange = trkInfo.iLower
            trkTracker.ContextMenu = fMain.conmnuTracker
            trkTracker.Cursor = Cursors.Arrow
            fMain.panProgressBars.Controls.Add(trkTracker)
            trkTracker.SendToBack()
        End If

        ' Clear took these three controls off the panel as well, so they are added back after the
        ' bars.
        fMain.panProgressBars.Controls.Add(fMain.chkProgressBars)
        fMain.panProgressBars.Controls.Add(fMain.btnPrgressBarTitle)
        fMain.panProgressBars.Controls.Add(fMain.stbarDownloads)

    End Sub
    ''' <summary>
    ''' Asks before exiting. On Yes it stops a running job through the Stop handler, saves the
    ''' settings on this thread and ends the process.
    ''' </summary>
    Public Sub ExitMain()

        If MsgBox("Are you sure you want to exit Snootch?", MsgBoxStyle.YesNo, "Exit Snootch!") = MsgBoxResult.Yes Then
            If fMain.btnStopDownloading.Enabled = True Then fMain.btnStopDownloading_Click_1(Nothing, Nothing)
            ' The settings are saved before going on, since End stops every thread.
            SaveSettingsThread()
            End
        End If

    End Sub
    ''' <summary>
    ''' Shows a downloaded picture in the external viewer when that option is on and the viewer
    ''' exists, otherwise in a modal preview form with its path, size, pixel size and write time. A
    ''' missing viewer unticks the option and logs with a beep, so the next call uses the built-in
    ''' preview.
    ''' </summary>
    Public Sub PreviewPicture(ByVal sFilename As String)

        If File.Exists(sFilename) = True Then

            Dim frmTemp As New frmPicturesPreview

            If fMain.chkExternalViewer.Checked Then
                If File.Exists(fMain.txtExternalPicturesViewerPath.Text) Then
                    ' Both paths are quoted so that names with spaces reach the viewer as one
                    ' argument each.
                    Shell(Chr(34) & fMain.txtExternalPicturesViewerPath.Text & Chr(34) & " " & Chr(34) & sFilename & Chr(34), vbNormalFocus)
                Else
                    MSGLOG("External pictures viewer could not be found!", True)
                    fMain.chkExternalViewer.Checked = False
                End If
            Else
                Dim finfo As FileInfo, img As Image
                finfo = New FileInfo(sFilename)
                img = Image.FromFile(sFilename)
                ' Size is bytes / 1000, so 25600 bytes shows as 25.6Kb.
                frmTemp.stpanFileInfo.Text = "File: " & finfo.FullName & "  Size: " & finfo.Length / 1000 & "Kb  Dimention: " & img.Width & "x" & img.Height & "  Downloaded date: " & finfo.LastWriteTime
                frmTemp.picPreview.Image = img
                frmTemp.ShowDialog()
                frmTemp.Dispose()
                ' Image.FromFile keeps the file open until the image is disposed, so the image is
                ' disposed once the form has closed.
                img.Dispose()
            End If

        Else
            MSGLOG("Error - " & sFilename & " could not be found!", True)
        End If

    End Sub

End Module
