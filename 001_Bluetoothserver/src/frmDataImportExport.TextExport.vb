' Writes the import/export form's in-memory tables to pipe-delimited text files in the application
' data folder, one file per kind of data, each named from the user's base name plus a fixed
' suffix. ExportAsText first checks the name and the checkbox selection, then refuses to run if
' any target file already exists. For each checked box it opens a new StreamWriter, writes every
' row of the first table of the matching DataSet and closes the writer. The same ProgressBar is
' reset, shown and hidden for each file. Any exception is logged, shown to the user, and ends in
' an attempt to close the open writer.
Option Compare Text

Imports System.IO

Partial Public Class frmDataImportExport
    Inherits System.Windows.Forms.Form

#Region "21. Local text file export"
    ''' <summary>
    ''' Rows are written with Write, not WriteLine, so the file holds no line breaks. Each field is
    ''' followed by "|", so a row of n fields adds n separators and the next row follows directly.
    ''' For example, two device rows A..I and J..R become "A|B|…|I|J|K|…|R|". Reading the file back
    ''' means splitting on "|" and regrouping by the column count of that table: 9 for devices.
    ''' </summary>
    Private Sub ExportAsText()
        Dim fsoExport As StreamWriter = Nothing
        ' Each table gets its own loop counter, but o is used by both RSS loops.
        Dim i, j, k, m, n, o, p, q As Integer


        If txtExportFileName.Text = "" Then
            MsgBox("Type file name!", MsgBoxStyle.Information)
            txtExportFileName.Focus()
            Exit Sub
        End If

        ' Exports only when at least one of the eight boxes is ticked. Otherwise it returns before
        ' any file is touched.
        If Not (chkDevices.Checked) And Not (chkDiscoverLog.Checked) And Not (chkRecSendLog.Checked) And Not (chkBtTimer.Checked) And Not (chkMisc.Checked) And Not (chkRSS.Checked) And Not (chkPersonalCodes.Checked) And Not (chkCampaigns.Checked) Then
            MsgBox("Choose at least one data!", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' All eleven suffixes are tested whatever is ticked, so a leftover file from any earlier
        ' export under this name blocks the whole export. Because the check runs before anything
        ' is created, a rejected name writes no partial set of files.
        If (File.Exists(strAppDataDir & "\" & txtExportFileName.Text & "_DEVS.txt")) Or (File.Exists(strAppDataDir & "\" & txtExportFileName.Text & "_DLOG.txt")) Or (File.Exists(strAppDataDir & "\" & txtExportFileName.Text & "_RSLOG.txt")) Or (File.Exists(strAppDataDir & "\" & txtExportFileName.Text & "_RAD.txt")) Or (File.Exists(strAppDataDir & "\" & txtExportFileName.Text & "_TIME.txt")) Or (File.Exists(strAppDataDir & "\" & txtExportFileName.Text & "_LOGO.txt")) Or (File.Exists(strAppDataDir & "\" & txtExportFileName.Text & "_MISC.txt")) Or (File.Exists(strAppDataDir & "\" & txtExportFileName.Text & "_RSSM.txt")) Or (File.Exists(strAppDataDir & "\" & txtExportFileName.Text & "_RSSF.txt")) Or (File.Exists(strAppDataDir & "\" & txtExportFileName.Text & "_COD.txt")) Or (File.Exists(strAppDataDir & "\" & txtExportFileName.Text & "_CMP.txt")) Then
            MsgBox("File with this name already exists! Choose another name.", MsgBoxStyle.Information)
            txtExportFileName.Focus()
            Exit Sub
        End If

        ' The sections run in a fixed order and do not depend on each other. If one fails, the
        ' files already closed by earlier sections stay on disk, and later sections are skipped.
        Try
            If chkDevices.Checked Then
                'export data from devices table
                fsoExport = System.IO.File.CreateText(strAppDataDir & "\" & txtExportFileName.Text & "_DEVS.txt")
                ' Maximum equals the row count, and PerformStep adds the bar's Step once per row.
                ' With Step at 1, the bar reaches full exactly after the last row. With zero rows
                ' the loop does not run, and an empty file is still created.
                With ProgressBar1
                    .Value = 0
                    .Maximum = dsBTdevices.Tables(0).Rows.Count
                    .Visible = True
                End With

                For i = 0 To dsBTdevices.Tables(0).Rows.Count - 1
                    ' Writes columns 0 through 8 in order. A database null is written as an empty
                    ' string, so the field count per row stays fixed.
                    fsoExport.Write(dsBTdevices.Tables(0).Rows(i).Item(0).ToString & "|" & dsBTdevices.Tables(0).Rows(i).Item(1).ToString & "|" & dsBTdevices.Tables(0).Rows(i).Item(2).ToString & "|" & dsBTdevices.Tables(0).Rows(i).Item(3).ToString & "|" & dsBTdevices.Tables(0).Rows(i).Item(4).ToString & "|" & dsBTdevices.Tables(0).Rows(i).Item(5).ToString & "|" & dsBTdevices.Tables(0).Rows(i).Item(6).ToString & "|" & dsBTdevices.Tables(0).Rows(i).Item(7).ToString & "|" & dsBTdevices.Tables(0).Rows(i).Item(8).ToString & "|")
                    ProgressBar1.PerformStep()
                Next
                ' Close flushes the buffered text to disk and frees the file before fsoExport is
                ' pointed at the next file. If it were skipped, the data could stay unwritten and
                ' the handle would remain open.
                fsoExport.Close()
                ProgressBar1.Visible = False
            End If

            If chkDiscoverLog.Checked Then
                'export data from discover log table
                fsoExport = System.IO.File.CreateText(strAppDataDir & "\" & txtExportFileName.Text & "_DLOG.txt")
                With ProgressBar1
                    .Value = 0
                    .Maximum = dsBTlogD.Tables(0).Rows.Count
                    .Visible = True
                End With

                For j = 0 To dsBTlogD.Tables(0).Rows.Count - 1
                    ' The discover log writes columns 0 through 7, eight fields per row.
                    fsoExport.Write(dsBTlogD.Tables(0).Rows(j).Item(0).ToString & "|" & dsBTlogD.Tables(0).Rows(j).Item(1).ToString & "|" & dsBTlogD.Tables(0).Rows(j).Item(2).ToString & "|" & dsBTlogD.Tables(0).Rows(j).Item(3).ToString & "|" & dsBTlogD.Tables(0).Rows(j).Item(4).ToString & "|" & dsBTlogD.Tables(0).Rows(j).Item(5).ToString & "|" & dsBTlogD.Tables(0).Rows(j).Item(6).ToString & "|" & dsBTlogD.Tables(0).Rows(j).Item(7).ToString & "|")
                    ProgressBar1.PerformStep()
                Next
                fsoExport.Close()
                ProgressBar1.Visible = False
            End If

            If chkRecSendLog.Checked Then
                'export data from rec&send log table
                fsoExport = System.IO.File.CreateText(strAppDataDir & "\" & txtExportFileName.Text & "_RSLOG.txt")
                With ProgressBar1
                    .Value = 0
                    .Maximum = dsBTlogRS.Tables(0).Rows.Count
                    .Visible = True
                End With

                For k = 0 To dsBTlogRS.Tables(0).Rows.Count - 1
                    ' The receive/send log also writes eight fields, columns 0 through 7.
                    fsoExport.Write(dsBTlogRS.Tables(0).Rows(k).Item(0).ToString & "|" & dsBTlogRS.Tables(0).Rows(k).Item(1).ToString & "|" & dsBTlogRS.Tables(0).Rows(k).Item(2).ToString & "|" & dsBTlogRS.Tables(0).Rows(k).Item(3).ToString & "|" & dsBTlogRS.Tables(0).Rows(k).Item(4).ToString & "|" & dsBTlogRS.Tables(0).Rows(k).Item(5).ToString & "|" & dsBTlogRS.Tables(0).Rows(k).Item(6).ToString & "|" & dsBTlogRS.Tables(0).Rows(k).Item(7).ToString & "|")
                    ProgressBar1.PerformStep()
                Next
                fsoExport.Close()
                ProgressBar1.Visible = False
            End If

            If chkBtTimer.Checked Then
                'export data from bt timer table
                fsoExport = System.IO.File.CreateText(strAppDataDir & "\" & txtExportFileName.Text & "_TIME.txt")
                With ProgressBar1
                    .Value = 0
                    .Maximum = dsBTtimer.Tables(0).Rows.Count
                    .Visible = True
                End With

                For m = 0 To dsBTtimer.Tables(0).Rows.Count - 1
                    ' Column 0 of the timer table is left out. Only columns 1 through 6 are
                    ' written, so each record has six fields.
                    fsoExport.Write(dsBTtimer.Tables(0).Rows(m).Item(1).ToString & "|" & dsBTtimer.Tables(0).Rows(m).Item(2).ToString & "|" & dsBTtimer.Tables(0).Rows(m).Item(3).ToString & "|" & dsBTtimer.Tables(0).Rows(m).Item(4).ToString & "|" & dsBTtimer.Tables(0).Rows(m).Item(5).ToString & "|" & dsBTtimer.Tables(0).Rows(m).Item(6).ToString & "|")
                    ProgressBar1.PerformStep()
                Next
                fsoExport.Close()
                ProgressBar1.Visible = False
            End If

            ' The misc checkbox exports the radio devices table to the _RAD file, nine fields per
            ' row (columns 0 through 8).
            If chkMisc.Checked Then
                'export data from radio devices table (local)
                fsoExport = System.IO.File.CreateText(strAppDataDir & "\" & txtExportFileName.Text & "_RAD.txt")
                With ProgressBar1
                    .Value = 0
                    .Maximum = dsBTradio.Tables(0).Rows.Count
                    .Visible = True
                End With

                For n = 0 To dsBTradio.Tables(0).Rows.Count - 1
                    fsoExport.Write(dsBTradio.Tables(0).Rows(n).Item(0).ToString & "|" & dsBTradio.Tables(0).Rows(n).Item(1).ToString & "|" & dsBTradio.Tables(0).Rows(n).Item(2).ToString & "|" & dsBTradio.Tables(0).Rows(n).Item(3).ToString & "|" & dsBTradio.Tables(0).Rows(n).Item(4).ToString & "|" & dsBTradio.Tables(0).Rows(n).Item(5).ToString & "|" & dsBTradio.Tables(0).Rows(n).Item(6).ToString & "|" & dsBTradio.Tables(0).Rows(n).Item(7).ToString & "|" & dsBTradio.Tables(0).Rows(n).Item(8).ToString & "|")

                    ProgressBar1.PerformStep()
                Next
                fsoExport.Close()
                ProgressBar1.Visible = False
            End If

            If chkRSS.Checked Then
                'export rss menu setup
                fsoExport = System.IO.File.CreateText(strAppDataDir & "\" & txtExportFileName.Text & "_RSSM.txt")
                With ProgressBar1
                    .Value = 0
                    .Maximum = dsRSSMenu.Tables(0).Rows.Count
                    .Visible = True
                End With

                For o = 0 To dsRSSMenu.Tables(0).Rows.Count - 1
                    ' RSS menu rows have three fields, columns 0 through 2.
                    fsoExport.Write(dsRSSMenu.Tables(0).Rows(o).Item(0).ToString & "|" & dsRSSMenu.Tables(0).Rows(o).Item(1).ToString & "|" & dsRSSMenu.Tables(0).Rows(o).Item(2).ToString & "|")
                    ProgressBar1.PerformStep()
                Next
                fsoExport.Close()
                ProgressBar1.Visible = False

                'export rss feeds
                fsoExport = System.IO.File.CreateText(strAppDataDir & "\" & txtExportFileName.Text & "_RSSF.txt")
                ' The RSS checkbox always produces two files. After the menu file is closed, the
                ' same writer variable and progress bar are reused for the feeds file.
                With ProgressBar1
                    .Value = 0
                    .Maximum = dsRSSFeeds.Tables(0).Rows.Count
                    .Visible = True
                End With

                For o = 0 To dsRSSFeeds.Tables(0).Rows.Count - 1
                    ' Feed rows have four fields, columns 0 through 3.
                    fsoExport.Write(dsRSSFeeds.Tables(0).Rows(o).Item(0).ToString & "|" & dsRSSFeeds.Tables(0).Rows(o).Item(1).ToString & "|" & dsRSSFeeds.Tables(0).Rows(o).Item(2).ToString & "|" & dsRSSFeeds.Tables(0).Rows(o).Item(3).ToString & "|")
                    ProgressBar1.PerformStep()
                Next
                fsoExport.Close()
                ProgressBar1.Visible = False
            End If

            If chkPersonalCodes.Checked Then
                'export data from srvcodes
                fsoExport = System.IO.File.CreateText(strAppDataDir & "\" & txtExportFileName.Text & "_COD.txt")
                With ProgressBar1
                    .Value = 0
                    .Maximum = dsPersonalCodes.Tables(0).Rows.Count
                    .Visible = True
                End With

                For p = 0 To dsPersonalCodes.Tables(0).Rows.Count - 1
                    ' Personal codes write two fields per row, columns 0 and 1.
                    fsoExport.Write(dsPersonalCodes.Tables(0).Rows(p).Item(0).ToString & "|" & dsPersonalCodes.Tables(0).Rows(p).Item(1).ToString & "|")
                    ProgressBar1.PerformStep()
                Next
                fsoExport.Close()
                ProgressBar1.Visible = False
            End If

            If chkCampaigns.Checked Then
                'export data from campaigns
                fsoExport = System.IO.File.CreateText(strAppDataDir & "\" & txtExportFileName.Text & "_CMP.txt")
                With ProgressBar1
                    .Value = 0
                    .Maximum = dsCampaigns.Tables(0).Rows.Count
                    .Visible = True
                End With

                For q = 0 To dsCampaigns.Tables(0).Rows.Count - 1
                    ' As with the timer table, column 0 is skipped and columns 1 through 6 are
                    ' written, six fields per row.
                    fsoExport.Write(dsCampaigns.Tables(0).Rows(q).Item(1).ToString & "|" & dsCampaigns.Tables(0).Rows(q).Item(2).ToString & "|" & dsCampaigns.Tables(0).Rows(q).Item(3).ToString & "|" & dsCampaigns.Tables(0).Rows(q).Item(4).ToString & "|" & dsCampaigns.Tables(0).Rows(q).Item(5).ToString & "|" & dsCampaigns.Tables(0).Rows(q).Item(6).ToString & "|")
                    ProgressBar1.PerformStep()
                Next
                fsoExport.Close()
                ProgressBar1.Visible = False
            End If

        Catch
            ' Err is the Visual Basic error object, filled from the caught exception. It is passed
            ' whole to ErrorLogger, and its Description is shown to the user.
            ErrorLogger("frmDataImportExport_ExportAsText", Err)
            MsgBox("Export failed! " & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            ' fsoExport may point to the writer open when the failure happened, or to one an
            ' earlier section already closed. The inner Try swallows any error from closing, so
            ' the cleanup cannot raise a second exception out of the handler.
            If fsoExport IsNot Nothing Then
                Try
                    fsoExport.Close()
                Catch
                End Try
            End If
        End Try
    End Sub
#End Region
End Class
