' Drives the media search: populateDB fills each filter combo box with the distinct values of one
' AVCOVERMETADATA column from the Access database, and each list is headed by a blank entry that
' means no filter. A change to any filter, the search button or one of the three result-mode menu
' items runs DBBUILDER_SelectedIndexChanged. That handler turns the selections and the
' comma-separated words in SearchDBD into one query, which it stores in the shared SQLBUILD.
' DBListFound runs that query on a pool thread and adds a large and a small thumbnail per row to
' FoundMediaTN and FlowQuick, stopping early when pause is set or SQLBUILD has been rebuilt. The
' remaining handlers start thumbnail and drop-list loading on other tabs, and grow or shrink the
' quick-view group as the mouse moves.
Imports System.Threading
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.WindowsAPICodePack.Shell

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Declarations"


#End Region


    ''' <summary>
    ''' Resets every filter to a single blank entry at index 0 and clears the shown results. It then
    ''' refills the lists over one open connection, with one reader per column.
    ''' DBBUILDER_SelectedIndexChanged adds a clause only when a box's SelectedIndex is above 0, so
    ''' the blank entry is what leaves a column unfiltered.
    ''' </summary>
    Public Sub populateDB()
        ' holdgb is rebuilt alongside CBGB and holds the zero-padded raw sizes that the search
        ' uses in place of the formatted text shown in CBGB.
        holdgb.Clear()
        CBFilename.Items.Clear()
        CBGenre.Items.Clear()
        CBRated.Items.Clear()
        CBGB.Items.Clear()
        CBFormat.Items.Clear()

        CBDirector.Items.Clear()
        CBYear.Items.Clear()
        CBRuntime.Items.Clear()
        CBWH.Items.Clear()
        CBFPS.Items.Clear()

        CBFilename.Items.Add("")
        CBGenre.Items.Add("")
        CBRated.Items.Add("")
        CBGB.Items.Add("")
        CBFormat.Items.Add("")

        CBDirector.Items.Add("")
        CBYear.Items.Add("")
        CBRuntime.Items.Add("")
        CBWH.Items.Add("")
        CBFPS.Items.Add("")

        ' Setting the index can raise SelectedIndexChanged, and so a search, before the lists are
        ' filled; with every box on its blank entry no column clause is added.
        CBFilename.SelectedIndex = 0
        CBGenre.SelectedIndex = 0
        CBRated.SelectedIndex = 0
        CBGB.SelectedIndex = 0
        CBFormat.SelectedIndex = 0

        CBDirector.SelectedIndex = 0
        CBYear.SelectedIndex = 0
        CBRuntime.SelectedIndex = 0
        CBWH.SelectedIndex = 0
        CBFPS.SelectedIndex = 0


        FoundMediaTN.Controls.Clear()
        FlowQuick.Controls.Clear()
        MoviePanel.Visible = False


        Dim connection As System.Data.OleDb.OleDbConnection
        Dim ConnString As String
        Dim mcounter As Integer

        ' DBListFound builds the same path from appstart and opens its own connection.
        ConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appstart & "\DataBase\VideoAudioMdata.mdb"
        connection = New OleDb.OleDbConnection(ConnString)

        Dim dbquery As String = "Select distinct filename from AVCOVERMETADATA order by filename"
        ' Unlike the other queries this one has no DISTINCT, so a size found on several rows
        ' appears once per row in both CBGB and holdgb.
        Dim dbgb As String = "Select gb from AVCOVERMETADATA where gb <> '' order by gb"
        Dim dbformat As String = "Select distinct format from AVCOVERMETADATA where format <> '' order by format"
        Dim dbdirrector As String = "Select distinct director from AVCOVERMETADATA where director <> '' order by director"
        Dim dbdyearmade As String = "Select distinct yearmade from AVCOVERMETADATA where yearmade <> '' order by yearmade"
        ' LTRIM in both the DISTINCT and the WHERE makes values that differ only by leading spaces
        ' collapse to one entry, and leaves out values made only of spaces; the Trim below also
        ' strips trailing spaces from what is shown.
        Dim dbgenre As String = "Select distinct LTRIM(genre) from AVCOVERMETADATA where LTRIM(genre) <> ''"
        Dim dbrated As String = "Select distinct LTRIM(rated) from AVCOVERMETADATA where LTRIM(rated) <> ''"
        Dim dbmetadescri As String = "Select distinct mdata_description from AVCOVERMETADATA where mdata_description <> '' order by mdata_description"
        Dim dbruntime As String = "Select distinct runtime from AVCOVERMETADATA where runtime <> '' order by runtime"
        Dim dbframeWH As String = "Select distinct frameWH from AVCOVERMETADATA where framewh <> ''"
        Dim dbfps As String = "Select distinct framespersec from AVCOVERMETADATA where framespersec <> '' order by framespersec"

        connection.Open()

        ' filename
        Dim command1 As New OleDb.OleDbCommand(dbquery, connection)
        Dim reader1 As OleDb.OleDbDataReader
        reader1 = command1.ExecuteReader
        While reader1.Read()
            CBFilename.Items.Add(reader1(0))
        End While

        'Genre
        Dim command2 As New OleDb.OleDbCommand(dbgenre, connection)
        Dim reader2 As OleDb.OleDbDataReader
        reader2 = command2.ExecuteReader
        While reader2.Read()
            CBGenre.Items.Add(Trim(reader2(0)))
        End While


        'Rated
        Dim command3 As New OleDb.OleDbCommand(dbrated, connection)
        Dim reader3 As OleDb.OleDbDataReader
        reader3 = command3.ExecuteReader
        While reader3.Read()
            CBRated.Items.Add(Trim(reader3(0)))
        End While

        ' GB
        Dim command4 As New OleDb.OleDbCommand(dbgb, connection)
        Dim reader4 As OleDb.OleDbDataReader
        reader4 = command4.ExecuteReader
        While reader4.Read()
            ' CLng runs before either Add, so a size it can't convert throws into the empty Catch
            ' and is left out of both lists. D10 pads to ten digits, so 734003200 becomes
            ' "0734003200", which is turned back into a number for FormatFileSize to display.
            Try
                holdgb.Add(CLng(reader4(0)).ToString("D10"))
                CBGB.Items.Add(FormatFileSize(CLng(CLng(reader4(0)).ToString("D10"))))
            Catch
            End Try

        End While
        ' Ten-digit strings sort in numeric order, e.g. "0000000900" before "0734003200".
        ' DBBUILDER reads holdgb at CBGB.SelectedIndex - 1, and the minus one skips CBGB's blank
        ' entry.
        holdgb.Sort()

        'Format
        Dim command5 As New OleDb.OleDbCommand(dbformat, connection)
        Dim reader5 As OleDb.OleDbDataReader
        reader5 = command5.ExecuteReader
        While reader5.Read()
            CBFormat.Items.Add(reader5(0))
        End While

        'Director
        Dim command6 As New OleDb.OleDbCommand(dbdirrector, connection)
        Dim reader6 As OleDb.OleDbDataReader
        reader6 = command6.ExecuteReader
        While reader6.Read()
            CBDirector.Items.Add(reader6(0))
        End While

        'yearmade
        Dim command7 As New OleDb.OleDbCommand(dbdyearmade, connection)
        Dim reader7 As OleDb.OleDbDataReader
        reader7 = command7.ExecuteReader
        While reader7.Read()
            CBYear.Items.Add(reader7(0))
        End While

        'ruuntime
        Dim command8 As New OleDb.OleDbCommand(dbruntime, connection)
        Dim reader8 As OleDb.OleDbDataReader
        reader8 = command8.ExecuteReader
        While reader8.Read()
            CBRuntime.Items.Add(reader8(0))
        End While

        'frameWH
        Dim command9 As New OleDb.OleDbCommand(dbframeWH, connection)
        Dim reader9 As OleDb.OleDbDataReader
        reader9 = command9.ExecuteReader
        While reader9.Read()
            CBWH.Items.Add(reader9(0))
        End While
        'frameswsec()
        Dim command10 As New OleDb.OleDbCommand(dbfps, connection)
        Dim reader10 As OleDb.OleDbDataReader
        reader10 = command10.ExecuteReader
        While reader10.Read()
            CBFPS.Items.Add(reader10(0))
        End While

        connection.Close()
        command1.Dispose()

        rowcounter(mcounter)


    End Sub

    ''' <summary>
    ''' The button reruns the handler the filter boxes use, so the search reflects the current boxes
    ''' and search text.
    ''' </summary>
    Private Sub BTNSEARCH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNSEARCH.Click
        DBBUILDER_SelectedIndexChanged(sender, e)
    End Sub
    ''' <summary>
    ''' searchchkOnly makes DBListFound put a checkbox on each large thumbnail; with searchchkALL
    ''' False those boxes start unchecked. The search is rerun so the current results take the new
    ''' mode.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        searchchkOnly = True
        searchchkALL = False
        DBBUILDER_SelectedIndexChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Both flags on: every result gets a checkbox that starts ticked.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        searchchkALL = True
        searchchkOnly = True
        DBBUILDER_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Both flags off: results are listed without checkboxes.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        searchchkALL = False
        searchchkOnly = False
        DBBUILDER_SelectedIndexChanged(sender, e)
    End Sub
    Private Sub NewSetToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewSetToolStripMenuItem.Click
        ' While stopworking is set, no new load is started.
        If stopworking = True Then
            Exit Sub
        End If
        TabControler.SelectTab(0)
        thumb_load(selectedpath, "MB", 3)
    End Sub

    Private Sub AppendSetToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AppendSetToolStripMenuItem.Click
        If stopworking = True Then
            Exit Sub
        End If
        TabControler.SelectTab(0)
        listmediatype = 3
        FL.Padding = New Padding(10, 0, 0, 0)

        Try
            ' Appendthumb_load runs on a pool thread with a fixed string as its state argument; an
            ' error while queuing it is swallowed.
            ThreadPool.QueueUserWorkItem(AddressOf Appendthumb_load, "Archivist")
            Thread.Sleep(50)
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Clears DropMediaLV and FinalConvert before refilling. The Append variant below skips the
    ''' clearing, so its items join those already listed.
    ''' </summary>
    Private Sub NewSetToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewSetToolStripMenuItem1.Click

        DropMediaLV.Items.Clear()
        FinalConvert.Controls.Clear()
        TabControler.SelectTab(1)
        fillarray = ""
        dodrop()
    End Sub

    Private Sub AppendSetToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AppendSetToolStripMenuItem1.Click
        TabControler.SelectTab(1)
        fillarray = ""
        dodrop()
    End Sub
    ''' <summary>
    ''' Shared handler for every filter box, the operator boxes and the buttons above. Each active
    ''' filter appends a clause ending in " and ". Values are trimmed and their single quotes
    ''' doubled so they stay inside the SQL string literal. The finished text goes to the shared
    ''' SQLBUILD before DBListFound is queued.
    ''' </summary>
    Private Sub DBBUILDER_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    CBFilename.SelectedIndexChanged, CBGenre.SelectedIndexChanged, CBDirector.SelectedIndexChanged, _
    CBYear.SelectedIndexChanged, CBRuntime.SelectedIndexChanged, CBWH.SelectedIndexChanged, CBFPS.SelectedIndexChanged, CBRated.SelectedIndexChanged, _
      CBFormat.SelectedIndexChanged, CBGB.SelectedIndexChanged, CBSIZEAMT.SelectedIndexChanged, CBRUNAMT.SelectedIndexChanged, CBRELEASEDAMT.SelectedIndexChanged

        ' badreg stops the search here and again in DBListFound.
        If badreg Then Exit Sub

        ' Earlier results are cleared first, so only what the queued DBListFound adds is shown.
        FoundMediaTN.Controls.Clear()
        FlowQuick.Controls.Clear()
        MoviePanel.Visible = False

        SQLBUILD = "Select * from AVCOVERMETADATA where "



        If CBFilename.SelectedIndex > 0 Then

            ' Filename and frame size must match exactly; genre, director, format and frame rate
            ' match as substrings through LIKE '%...%'. For example, O'Brien is written as
            ' 'O''Brien'.
            SQLBUILD += " filename = '" & Trim(CBFilename.SelectedItem).Replace("'", "''") & "' and "
        End If

        If CBGenre.SelectedIndex > 0 Then
            SQLBUILD += " genre LIKE '%" & Trim(CBGenre.SelectedItem).Replace("'", "''") & "%' and "
        End If

        If CBRated.SelectedIndex > 0 Then
            ' rated is compared after LTRIM, matching how populateDB listed it.
            SQLBUILD += " LTRIM(rated) = '" & Trim(CBRated.SelectedItem).Replace("'", "''") & "' and "
        End If

        If CBDirector.SelectedIndex > 0 Then
            SQLBUILD += " director LIKE '%" & Trim(CBDirector.SelectedItem).Replace("'", "''") & "%' and "
        End If
        If CBFormat.SelectedIndex > 0 Then
            SQLBUILD += " format LIKE '%" & Trim(CBFormat.SelectedItem).Replace("'", "''") & "%' and "
        End If


        If CBFPS.SelectedIndex > 0 Then
            SQLBUILD += " framespersec LIKE '%" & Trim(CBFPS.SelectedItem).Replace("'", "''") & "%' and "
        End If

        If CBWH.SelectedIndex > 0 Then
            SQLBUILD += " frameWH = '" & Trim(CBWH.SelectedItem).Replace("'", "''") & "' and "
        End If

        ' The whole string is built before += assigns. So if holdgb.Item throws (an operator
        ' chosen while CBGB is on its blank entry gives index -1), SQLBUILD gets no size clause
        ' and the Catch moves on.
        Try

            If CBSIZEAMT.SelectedIndex > 0 Then
                ' The CBSIZEAMT item is inserted as the comparison operator. The size is compared
                ' as the padded text from holdgb, not the formatted text CBGB shows.
                SQLBUILD += " gb " & CBSIZEAMT.SelectedItem & " '" & holdgb.Item(CBGB.SelectedIndex - 1) & "' and "
            Else
                If CBGB.SelectedIndex > 0 Then
                    SQLBUILD += " gb = '" & holdgb.Item(CBGB.SelectedIndex - 1) & "' and "
                End If
            End If

        Catch
        End Try
        Try
            If CBRELEASEDAMT.SelectedIndex > 0 Then
                ' With an operator chosen, the year clause is added even when CBYear is on its
                ' blank entry, which compares against an empty string; runtime below works the
                ' same way.
                SQLBUILD += " yearmade " & CBRELEASEDAMT.SelectedItem & " '" & Trim(CBYear.SelectedItem).Replace("'", "''") & "' and "
            Else
                If CBYear.SelectedIndex > 0 Then
                    SQLBUILD += " yearmade = '" & Trim(CBYear.SelectedItem).Replace("'", "''") & "' and "
                End If
            End If
        Catch
        End Try
        Try

            If CBRUNAMT.SelectedIndex > 0 Then
                SQLBUILD += " runtime " & CBRUNAMT.SelectedItem & " '" & Trim(CBRuntime.SelectedItem).Replace("'", "''") & "' and "
            Else
                If CBRuntime.SelectedIndex > 0 Then
                    SQLBUILD += " runtime = '" & Trim(CBRuntime.SelectedItem).Replace("'", "''") & "' and "
                End If
            End If
        Catch

        End Try


        Dim SearchWords As String
        Dim MetaSearch As String = ""
        Dim SearchList() As String

        ' Each comma-separated word matches either mdata_description or filename as a substring.
        SearchWords = SearchDBD.Text

        SearchList = Split(SearchWords, ",")

        For Each SearchItem As String In SearchList

            ' An empty word would become LIKE '%%' and match every row, so it is left out.
            If Trim(SearchItem) <> "" Then MetaSearch += " mdata_description LIKE '%" & Trim(SearchItem).Replace("'", "''") & "%' or filename LIKE '%" & Trim(SearchItem).Replace("'", "''") & "%' or  "

        Next

        ' With no words this is skipped. The words' alternatives are bracketed, so they narrow the
        ' filters above instead of adding rows of their own.
        If MetaSearch = "" Then
            'pass
        Else
            ' Each word ends with the joiner " or  ", which has two trailing spaces and so is five
            ' characters long; this cuts it from the end. For example, "alien, war" gives
            ' (mdata_description LIKE '%alien%' or filename LIKE '%alien%' or mdata_description
            ' LIKE '%war%' or filename LIKE '%war%').
            SQLBUILD += " (" & MetaSearch.Substring(0, Len(MetaSearch) - 5) & ") and "
        End If

        ' Every clause ends in the five-character joiner " and ", so cutting the last five
        ' characters removes the dangling one. With no filter and no search words the text
        ' shrinks to "Select * from AVCOVERMETADATA w", which DBListFound treats as nothing
        ' chosen.
        SQLBUILD = SQLBUILD.Substring(0, Len(SQLBUILD) - 5)


        Try
            ' The query runs on a pool thread, which is handed the query built here. Every change
            ' builds SQLBUILD anew, so a search whose own query it no longer holds has been
            ' replaced by a newer one.
            ThreadPool.QueueUserWorkItem(AddressOf DBListFound, SQLBUILD)
            Thread.Sleep(50)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Runs on a pool thread, with the query from DBBUILDER_SelectedIndexChanged as its state
    ''' object. It opens its own connection and reads the rows ordered by filename. For each row it
    ''' builds a 150x200 thumbnail for FoundMediaTN and a 75x75 one for FlowQuick, and hands both to
    ''' the UI thread through Invoke when needed.
    ''' </summary>
    Public Sub DBListFound(ByVal query As Object)

        If badreg Then Exit Sub


        ' These are the texts left when no filter or word was chosen. Nothing is listed for them,
        ' so the results the caller cleared stay empty.
        If query = "Select * from AVCOVERMETADATA w" Or query = "Select * from AVCOVERMETADATA where " Then
            Exit Sub
        End If

        Dim ordered As String = query & " ORDER BY filename"

        Dim connection As System.Data.OleDb.OleDbConnection
        Dim ConnString As String
        Dim command As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        Dim fileloc As String
        ConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appstart & "\DataBase\VideoAudioMdata.mdb"
        fileloc = String.Empty

        connection = New OleDb.OleDbConnection(ConnString)
        connection.Open()

        command = New OleDb.OleDbCommand(ordered, connection)
        reader = command.ExecuteReader

        ' Each row first checks two stops: pause, and whether SQLBUILD still holds this exact
        ' string. IsNot compares references rather than text, so even a rebuild with identical
        ' text ends this listing.
        While reader.Read()

            ' pause is reset before leaving, so it stops only the listing running now and not the
            ' next search.
            If pause = True Then
                pause = False
                connection.Close()
                Exit While
            End If
            ' A newer search has replaced this one: it adds nothing more.
            If query IsNot SQLBUILD Then Exit While
            ' A row that can't be read or shown is left out, and the listing goes on.
            Try
                fileloc = reader("filelocation")

                ' A missing file still gets a bordered placeholder pair with a path tooltip, but
                ' no click handlers and no checkbox.
                If FileIO.FileSystem.FileExists(fileloc) Then

                    Dim thumbnail As New PictureBox
                    Dim pb2 As New PictureBox
                    Dim filen As String

                    ' The shell file supplies the thumbnail image; Using releases it once both
                    ' boxes have their reflected copies.
                    Using IElockerselect = ShellFile.FromFilePath(fileloc)

                        filen = IO.Path.GetFileName(fileloc)

                        thumbnail.Size = New Size(150, 200)
                        thumbnail.SizeMode = PictureBoxSizeMode.Zoom
                        thumbnail.Image = drawreflection(IElockerselect.Thumbnail.LargeBitmap, Color.White)
                        thumbnail.Name = fileloc

                        pb2.Size = New Size(75, 75)
                        pb2.SizeMode = PictureBoxSizeMode.Zoom
                        pb2.Image = drawreflection(IElockerselect.Thumbnail.LargeBitmap, Color.White)
                        pb2.Name = fileloc
                        ' Each result carries the query that found it.
                        thumbnail.Tag = query
                        pb2.Tag = query

                        ' The small box also wires MouseEnter to FlowQuick_MouseEnter, so hovering
                        ' a quick-view thumbnail keeps the group expanded.
                        AddHandler pb2.Click, AddressOf Show_Thumb_Click
                        AddHandler pb2.MouseEnter, AddressOf FlowQuick_MouseEnter


                        ' vbCr breaks the tooltip into lines.
                        thumb_tip.SetToolTip(pb2, reader("genre") & vbCr & reader("rated") & vbCr & reader("yearmade") & vbCr & reader("director") & vbCr & vbCr & "-Click for More...")
                        thumb_tip.SetToolTip(thumbnail, _
                        "" & filen & vbCr & _
                        "Size: " & GetMediaInfo(fileloc, 1) & vbCr & _
                        "Duration: " & reader("runtime") & vbCr & vbCr & _
                        "-Click for Details" & vbCr & vbCr & _
                        "-Double Click to Play" & vbCr & vbCr & _
                        "-Right Click for More..." _
                        )

                        If searchchkOnly = True Then

                            Dim Mychk As New CheckBox

                            If searchchkALL = True Then
                                Mychk.Checked = True
                            End If

                            Mychk.BackColor = Color.Transparent
                            Mychk.Location = New Point(5, 2)
                            Mychk.Size = New Size(15, 15)
                            thumbnail.Controls.Add(Mychk)
                            ' The checkbox is the thumbnail's only child, so Controls(0) is that
                            ' checkbox; its Name holds the row's ID.
                            thumbnail.Controls(0).Name = reader("ID")

                        End If


                        AddHandler thumbnail.DoubleClick, AddressOf Thumb_DoubleClick
                        AddHandler thumbnail.Click, AddressOf Show_Thumb_Click

                        ' Invoke hands the control to the UI thread and waits until it has been
                        ' added; when already on the UI thread, the update runs directly.
                        If Me.FoundMediaTN.InvokeRequired Then
                            Dim d As New UpdatePictureBoxDelegate(AddressOf UpdatePictureBoxSearch)
                            Me.FoundMediaTN.Invoke(d, New Object() {thumbnail})
                        Else
                            UpdatePictureBoxSearch(thumbnail)
                        End If

                        If Me.FlowQuick.InvokeRequired Then
                            Dim d As New UpdatePictureBoxDelegate(AddressOf UpdatePictureBoxSearchMini)
                            Me.FlowQuick.Invoke(d, New Object() {pb2})
                        Else
                            UpdatePictureBoxSearchMini(pb2)
                        End If


                    End Using
                Else
                    Dim thumbnail As New PictureBox
                    Dim pb2 As New PictureBox

                    thumbnail.Size = New Size(150, 200)
                    thumbnail.SizeMode = PictureBoxSizeMode.Zoom
                    thumbnail.BorderStyle = BorderStyle.FixedSingle
                    thumbnail.Name = fileloc
                    thumbnail.Tag = query

                    thumb_tip.SetToolTip(thumbnail, "Path: " & fileloc & vbCr & vbCr & "-File does not exists")

                    If Me.FoundMediaTN.InvokeRequired Then
                        Dim d As New UpdatePictureBoxDelegate(AddressOf UpdatePictureBoxSearch)
                        Me.FoundMediaTN.Invoke(d, New Object() {thumbnail})
                    Else
                        UpdatePictureBoxSearch(thumbnail)
                    End If

                    pb2.Size = New Size(75, 75)
                    pb2.SizeMode = PictureBoxSizeMode.AutoSize
                    pb2.BorderStyle = BorderStyle.FixedSingle
                    pb2.Name = fileloc
                    pb2.Tag = query
                    thumb_tip.SetToolTip(pb2, "Path: " & fileloc & vbCr & vbCr & "-File does not exists")

                    If Me.FlowQuick.InvokeRequired Then
                        Dim d As New UpdatePictureBoxDelegate(AddressOf UpdatePictureBoxSearchMini)
                        Me.FlowQuick.Invoke(d, New Object() {pb2})
                    Else
                        UpdatePictureBoxSearchMini(pb2)
                    End If

                End If
            Catch
            End Try

        End While


        connection.Close()
        command.Dispose()
        reader.Close()

    End Sub

    ''' <summary>
    ''' Entering the quick view expands the group to 235 high, and the MouseEnter of each small
    ''' thumbnail leads here too.
    ''' </summary>
    Private Sub FlowQuick_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlowQuick.MouseEnter


        Me.GRPQuick.Size = New Size(491, 235)
        FlowQuick.Size = New Size(479, 210)

    End Sub

    ''' <summary>
    ''' Leaving the flow panel keeps the expanded size, so moving from it onto its group's border
    ''' doesn't collapse it; the collapse happens in GRPQuick_MouseLeave.
    ''' </summary>
    Private Sub FlowQuick_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlowQuick.MouseLeave

        Me.GRPQuick.Size = New Size(491, 235)
        FlowQuick.Size = New Size(479, 210)

    End Sub

    Private Sub GRPQuick_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRPQuick.MouseEnter
        Me.GRPQuick.Size = New Size(491, 235)
        FlowQuick.Size = New Size(479, 210)
    End Sub

    ''' <summary>
    ''' Collapses the quick view to 94 high when the mouse leaves its group or enters FoundMediaTN
    ''' or one of the listed group boxes.
    ''' </summary>
    Private Sub GRPQuick_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRPQuick.MouseLeave, GroupBox3.MouseEnter, GroupBox4.MouseEnter, GroupBox5.MouseEnter, GroupBox7.MouseEnter, FoundMediaTN.MouseEnter

        Me.GRPQuick.Size = New Size(491, 94)
        FlowQuick.Size = New Size(479, 67)

    End Sub


End Class
