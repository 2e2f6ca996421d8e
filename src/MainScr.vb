''' <summary>
''' Reads macro names out of per-character binary files under the install folder and keeps a raw and
''' a display copy of each name in shared arrays. The user browses and renames them through three
''' cascading combo boxes and twenty text boxes. Raw names go into the Jet database mcr.mdb under
''' keys such as USER0_3_5_CTRL2, while the 変換 table maps each raw string to the display text chosen
''' for it. ReadMacro parses only files that ファイルチェック reports as new or changed and saves each
''' palette as it goes. readMacroFromDB rebuilds the arrays from the database instead.
''' </summary>
Public Class MainScr

    ''' <summary>
    ''' Reload handler: every list and text box is emptied first so nothing from the previous load
    ''' survives, then the arrays are refilled from disk.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The book and palette lists are cleared as well, because their contents depend on a
        ' character selection that no longer exists once the character list is rebuilt.
        Me.bookNameCB.Items.Clear()
        Me.pltNameCB.Items.Clear()
        Me.userNameCB.Items.Clear()
        tb_ctrl1.Text = ""
        tb_ctrl2.Text = ""
        tb_ctrl3.Text = ""
        tb_ctrl4.Text = ""
        tb_ctrl5.Text = ""
        tb_ctrl6.Text = ""
        tb_ctrl7.Text = ""
        tb_ctrl8.Text = ""
        tb_ctrl9.Text = ""
        tb_ctrl10.Text = ""
        tb_alt1.Text = ""
        tb_alt2.Text = ""
        tb_alt3.Text = ""
        tb_alt4.Text = ""
        tb_alt5.Text = ""
        tb_alt6.Text = ""
        tb_alt7.Text = ""
        tb_alt8.Text = ""
        tb_alt9.Text = ""
        tb_alt10.Text = ""

        ' ReadMacro refills userNameCB itself, so the user has to pick a character again before
        ' any books appear.
        ReadMacro()
        Me.Update()
    End Sub
    ''' <summary>
    ''' Fills every name array from the character folders listed in userdir, running in two
    ''' progress-bar passes. The first pass reads book titles from mcr.ttl and the second reads
    ''' palette and macro names from the mcr*.dat files. Both passes skip files that ファイルチェック
    ''' reports as missing or unchanged, which leaves those array slots with whatever they held
    ''' before.
    ''' </summary>
    Public Sub ReadMacro()
        Dim tmp() As String
        Dim bookCount, mcrPltCount, ctrlCount As Integer
        Dim userNo As Integer
        Dim macroFileName As String

        ' Character names come from the folder names themselves. 変換 turns each raw folder name
        ' into its stored display name and inserts a new identity mapping the first time a name is
        ' seen.
        Me.userNameCB.Items.Clear()
        For iint As Integer = 0 To userCount - 1
            srcUserName(iint) = userdir(iint)
            userName(iint) = 変換("キャラクター名称", userdir(iint))
            userNameCB.Items.Add(userName(iint))
        Next

        ' Each character gets 20 progress units in the first pass, one per book, and the bar is
        ' advanced per character.
        ProgressForm.ProgressBar1.Maximum = userCount * 20
        ProgressForm.Text = "BOOKタイトルをファイルから読み出し"
        ProgressForm.Show()
        ProgressForm.Update()
        ' The file text is decoded with the system's default ANSI code page, so the results depend
        ' on the regional settings of the machine.
        Dim sjisenc As System.Text.Encoding = System.Text.Encoding.Default

        For userNo = 0 To userCount - 1
            ' ファイルチェック returns 0 for a file it had not seen before, 1 for a file whose timestamp
            ' changed, 2 for an unchanged file, 3 for a missing file and -1 on error. Only 0 and 1
            ' lead to parsing.
            Dim fileState As Integer = ファイルチェック(ffInstDir & "user\" & userdir(userNo) & "\mcr.ttl")
            If fileState = 0 Or fileState = 1 Then
                Dim rs() As Byte = My.Computer.FileSystem.ReadAllBytes(ffInstDir & "user\" & userdir(userNo) & "\mcr.ttl")
                ' Book titles are 20 fixed 16-byte slots starting at byte 24, so book j occupies
                ' bytes 24+16j through 39+16j. For example, book 3 occupies bytes 72 to 87.
                For j As Integer = 0 To 19
                    Dim bk(15) As Byte
                    For k As Integer = 0 To 15
                        bk(k) = rs(24 + j * 16 + k)
                        ' Zero padding becomes spaces so that Trim can strip it. Without this step
                        ' the decoded title would keep its NUL characters.
                        If bk(k) = 0 Then bk(k) = 32
                    Next
                    ' Quotes are replaced with spaces, which keeps the stored names free of the
                    ' characters used to delimit SQL literals elsewhere in this form.
                    srcBookName(userNo, j) = sjisenc.GetString(bk).Trim.Replace("'", " ").Replace("""", " ")
                    ' The title string passed to 変換 begins with the character's display name, so
                    ' userName has to be filled before this loop runs.
                    bookName(userNo, j) = 変換(userName(userNo) + " ブックの名称", srcBookName(userNo, j))
                Next
            End If
            ProgressForm.ProgressBar1.Value = 20 * (userNo + 1)
            ProgressForm.Update()
        Next

        ProgressForm.Dispose()

        ' The second pass gives each character 200 units, 10 per book. The value is set after each
        ' book completes.
        ProgressForm.ProgressBar1.Maximum = userCount * 200
        ProgressForm.Text = "マクロパレットをファイルから読み出し"
        ProgressForm.ProgressBar1.Value = 0
        ProgressForm.Show()

        ' This buffer holds one 60-byte name field and is reused for every CTRL and ALT entry.
        Dim nameField(59) As Byte

        ' Names are split on both the ASCII and the full-width at-sign, so either form acts as a
        ' separator inside a name field.
        Dim separators(1) As Char
        separators(0) = "@"
        separators(1) = "＠"

        Dim tmptext As String = ""
        For userNo = 0 To userCount - 1
            For bookCount = 0 To 19
                For mcrPltCount = 0 To 9
                    ' This builds the file name from the book and palette numbers. Book 0 palette
                    ' 0 is mcr.dat, book 0 palette 4 is mcr4.dat, and book 2 palette 5 is
                    ' mcr25.dat because the number is book*10+palette.
                    If bookCount = 0 And mcrPltCount = 0 Then
                        macroFileName = "mcr.dat"
                    ElseIf bookCount = 0 And mcrPltCount > 0 Then
                        macroFileName = "mcr" & mcrPltCount & ".dat"
                    Else
                        macroFileName = "mcr" & bookCount * 10 + mcrPltCount & ".dat"
                    End If
                    Dim fileState As Integer = ファイルチェック(ffInstDir & "user\" & userdir(userNo) & "\" & macroFileName)
                    If fileState = 0 Or fileState = 1 Then

                        ' The whole palette file is read into memory. The offsets below reach byte
                        ' 28+60+9*380+3800 = 7308, so a shorter file raises an out-of-range error
                        ' here.
                        Dim macro() As Byte = My.Computer.FileSystem.ReadAllBytes(ffInstDir & "user\" & userdir(userNo) & "\" & macroFileName)


                        ' Each palette holds ten CTRL entries spaced 380 bytes apart, with the
                        ' matching ALT entries 3800 bytes later. For example, entry 2's CTRL name
                        ' field starts at byte 28+760 = 788 and its ALT name field starts at byte
                        ' 4588.
                        For ctrlCount = 0 To 9
                            For i As Integer = 0 To 59
                                nameField(i) = macro(28 + i + ctrlCount * 380)
                            Next
                            ' The raw bytes are decoded with embedded phrase codes expanded, so
                            ' the stored raw name is this expanded text rather than the original
                            ' bytes.
                            tmptext = 文字列定型文変換(nameField)
                            tmp = tmptext.Split(separators)


                            ' The palette's own name is taken only from CTRL entry 0, and only
                            ' when the text splits into at least three parts. For "x@Pal@Cure" the
                            ' palette name is "Pal", the second-to-last part.
                            If tmp.Length > 2 And ctrlCount = 0 Then
                                srcMcrPltName(userNo, bookCount, mcrPltCount) = tmp(tmp.Length - 2)
                                mcrPltName(userNo, bookCount, mcrPltCount) = 変換(userName(userNo) + " " + bookName(userNo, bookCount) + "パレット(" & ctrlCount & ")名称", srcMcrPltName(userNo, bookCount, mcrPltCount))
                            End If

                            ' The macro name is the last @-separated part, so "Pal@Cure" yields
                            ' "Cure". Text with no separator is kept whole.
                            If tmp.Length > 1 Then
                                srcMcrNameCtr(userNo, bookCount, mcrPltCount, ctrlCount) = tmp(tmp.Length - 1)
                                ' mcrPltName must already be set for this palette. For entries 1
                                ' to 9 it comes from entry 0 earlier in this loop, or from an
                                ' earlier load if entry 0 had fewer than three parts.
                                mcrNameCtr(userNo, bookCount, mcrPltCount, ctrlCount) = 変換(userName(userNo) + " " + bookName(userNo, bookCount) + " " + mcrPltName(userNo, bookCount, mcrPltCount) + " CTRL(" & ctrlCount & ")名称", srcMcrNameCtr(userNo, bookCount, mcrPltCount, ctrlCount))
                            Else
                                srcMcrNameCtr(userNo, bookCount, mcrPltCount, ctrlCount) = tmptext
                                mcrNameCtr(userNo, bookCount, mcrPltCount, ctrlCount) = 変換(userName(userNo) + " " + bookName(userNo, bookCount) + " " + mcrPltName(userNo, bookCount, mcrPltCount) + " CTRL(" & ctrlCount & ")名称", srcMcrNameCtr(userNo, bookCount, mcrPltCount, ctrlCount))
                            End If

                            For i As Integer = 0 To 59
                                ' This reads the same field layout shifted by 3800 bytes to get
                                ' the ALT name for this entry.
                                nameField(i) = macro(28 + i + ctrlCount * 380 + 3800)
                            Next
                            tmptext = 文字列定型文変換(nameField)
                            ' ALT entries never update the palette name. Only the last-part rule
                            ' applies to them.
                            Dim tmp2() As String = tmptext.Split(separators)
                            If tmp2.Length > 1 Then
                                srcMcrNameAlt(userNo, bookCount, mcrPltCount, ctrlCount) = tmp2(tmp2.Length - 1)
                                mcrNameAlt(userNo, bookCount, mcrPltCount, ctrlCount) = 変換(userName(userNo) + " " + bookName(userNo, bookCount) + " " + mcrPltName(userNo, bookCount, mcrPltCount) + " ALT(" & ctrlCount & ")名称", srcMcrNameAlt(userNo, bookCount, mcrPltCount, ctrlCount))
                            Else
                                srcMcrNameAlt(userNo, bookCount, mcrPltCount, ctrlCount) = tmptext
                                mcrNameAlt(userNo, bookCount, mcrPltCount, ctrlCount) = 変換(userName(userNo) + " " + bookName(userNo, bookCount) + " " + mcrPltName(userNo, bookCount, mcrPltCount) + " ALT(" & ctrlCount & ")名称", srcMcrNameAlt(userNo, bookCount, mcrPltCount, ctrlCount))
                            End If
                            ' The progress label shows the most recently decoded ALT text, giving
                            ' feedback during the long inner loop.
                            ProgressForm.Label1.Text = tmptext
                            ProgressForm.Update()
                        Next
                        ' Each palette is saved to the database as soon as its 20 names are
                        ' parsed, so palettes parsed before an error still reach the database.
                        writeMacroToDB2(userNo, bookCount, mcrPltCount)


                    End If
                Next

                ' Progress moves in steps of whole books. For character 1, book 4, the value is
                ' 200+40 = 240.
                ProgressForm.ProgressBar1.Value = userNo * 200 + bookCount * 10
                ProgressForm.Update()
            Next
        Next
        ProgressForm.Dispose()


    End Sub
    ''' <summary>
    ''' Decodes a name field until its first zero byte. Runs of ordinary bytes are decoded as text,
    ''' trimmed and stripped of quotes. Six-byte code sequences are replaced with phrases looked up
    ''' by replaceString.
    ''' </summary>
    Private Function 文字列定型文変換(ByVal src() As Byte) As String
        Dim enc As System.Text.Encoding = System.Text.Encoding.Default
        Dim i, j As Integer
        Dim tmp(0) As Byte
        Dim index As Integer = 0
        Dim strings As String = ""

        ' Because each text run is trimmed separately, spaces that border a replaced phrase are
        ' lost.
        For i = 0 To src.Length - 1
            ' A zero byte ends the name, so any bytes after the terminator are ignored.
            If src(i) = 0 Then Exit For
            ' A code needs six bytes, so this test only applies while i < Length-6. An &HFD byte
            ' that fails the inner test is dropped, and an &HFD byte in the last six positions is
            ' treated as ordinary text.
            If src(i) = &HFD And i < src.Length - 6 Then
                ' A code is recognised when its second byte is one of the four listed values and
                ' its sixth byte is &HFD again.
                If (src(i + 1) = &H07 Or src(i + 1) = &H04 Or src(i + 1) = &H0A Or src(i + 1) = &H02) And src(i + 5) = &HFD Then
                    ' Pending text is flushed before the phrase is appended so that the output
                    ' keeps the original order.
                    If index > 0 Then
                        strings = strings + enc.GetString(tmp).Trim.Replace("'", " ").Replace("""", " ")
                        ReDim tmp(0)
                        index = 0
                    End If
                    Dim tmp2(5) As Byte
                    For j = 0 To 5
                        tmp2(j) = src(i + j)
                    Next
                    strings = strings + replaceString(tmp2)
                    ' The counter moves to the closing &HFD, and the For loop's Next then advances
                    ' past it. For example, a code at i=10 resumes at i=16.
                    i = i + 5
                End If
            Else
                ' The buffer grows one byte at a time with ReDim Preserve. Fields are only 60
                ' bytes, so the repeated copying stays small.
                ReDim Preserve tmp(index)
                tmp(index) = src(i)
                index = index + 1
            End If
        Next
        ' Any text left after the last code or the terminator is flushed here. An all-code or
        ' empty field returns only phrases or "".
        If index > 0 Then
            strings = strings + enc.GetString(tmp).Trim.Replace("'", " ").Replace("""", " ")
        End If
        文字列定型文変換 = strings
    End Function
    ''' <summary>
    ''' Writes every stored raw name for all characters, books, palettes and entries into the マクロ
    ''' table, inserting or updating one key at a time. Each key costs a SELECT plus a write, so a
    ''' full save of one character issues about 20*(1+10+200) round trips.
    ''' </summary>
    Public Sub writeMacroToDB()
        Try
            Dim mySqlConnection As New OleDbConnection

            mySqlConnection.ConnectionString = _
            "Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "Data Source=.\mcr.mdb;"
            mySqlConnection.Open()

            Dim userCountInt As Integer = 0
            ' Counts characters up to the first empty entry, at most 20. In VB a Nothing string
            ' compares equal to "", so an unset slot also ends the count.
            Do While userCountInt <= 19 AndAlso userName(userCountInt) <> ""
                userCountInt = userCountInt + 1
            Loop

            ' The first progress pass counts characters and the second counts 200 units per
            ' character, matching the scale ReadMacro uses.
            ProgressForm.ProgressBar1.Maximum = userCountInt
            ProgressForm.Text = "データーベースへの書き込み"

            ProgressForm.Show()
            ProgressForm.Update()

            Dim mySqlCommand As OleDbCommand
            Dim mySqlReader As OleDbDataReader
            Dim userCount, bookCount, pltCount, ctrlCount As Integer

            userCount = 0
            Do While userCount <= 19 AndAlso userName(userCount) <> ""
                'DBにユーザーの書き込み
                'select
                mySqlCommand = New OleDbCommand("SELECT 名称 FROM マクロ WHERE key = ""USER" & userCount & """", mySqlConnection)
                ' This is an upsert: the SELECT only checks whether the key exists, and the reader
                ' is closed after the UPDATE or INSERT has run on the same connection.
                mySqlReader = mySqlCommand.ExecuteReader()
                If mySqlReader.Read Then
                    'update
                    mySqlCommand = New OleDbCommand("UPDATE マクロ SET 名称 = ? WHERE key= ?", mySqlConnection)
                    ' If(x, "") stores an empty string in place of a Nothing array slot, so the
                    ' parameter always carries a string.
                    mySqlCommand.Parameters.AddWithValue("@名称", If(srcUserName(userCount), ""))
                    mySqlCommand.Parameters.AddWithValue("@key", "USER" & userCount)
                    mySqlCommand.ExecuteNonQuery()
                Else
                    'insert
                    mySqlCommand = New OleDbCommand("INSERT INTO マクロ VALUES(?,?)", mySqlConnection)
                    ' The INSERT lists no columns, so its parameter order has to match the table's
                    ' column order, key first and then 名称. The UPDATE above binds them in the
                    ' opposite order to match its own placeholders.
                    mySqlCommand.Parameters.AddWithValue("@key", "USER" & userCount)
                    mySqlCommand.Parameters.AddWithValue("@名称", If(srcUserName(userCount), ""))
                    mySqlCommand.ExecuteNonQuery()
                End If
                mySqlReader.Close()

                ProgressForm.ProgressBar1.Value = userCount + 1
                ProgressForm.Update()

                userCount = userCount + 1
            Loop

            ProgressForm.Dispose()

            ProgressForm.ProgressBar1.Maximum = 200 * userCountInt
            ProgressForm.Text = "データーベースへの書き込み"

            ProgressForm.Show()
            ProgressForm.Update()


            ' This loop reuses the count from the first pass, so characters after a gap in
            ' userName are skipped in both passes.
            For userCount = 0 To userCountInt - 1
                'DBにユーザーの書き込み
                For bookCount = 0 To 19
                    'ブック名称
                    mySqlCommand = New OleDbCommand("SELECT 名称 FROM マクロ WHERE key = ""USER" & userCount & "_" & bookCount & """", mySqlConnection)
                    ' Book keys take the form USER<n>_<book>, for example USER1_7.
                    mySqlReader = mySqlCommand.ExecuteReader()
                    If mySqlReader.Read Then
                        mySqlCommand = New OleDbCommand("UPDATE マクロ SET 名称 = ? WHERE key = ?", mySqlConnection)
                        mySqlCommand.Parameters.AddWithValue("@名称", If(srcBookName(userCount, bookCount), ""))
                        mySqlCommand.Parameters.AddWithValue("@key", "USER" & userCount & "_" & bookCount)
                        mySqlCommand.ExecuteNonQuery()
                    Else
                        mySqlCommand = New OleDbCommand("INSERT INTO マクロ VALUES(?,?)", mySqlConnection)
                        mySqlCommand.Parameters.AddWithValue("@key", "USER" & userCount & "_" & bookCount)
                        mySqlCommand.Parameters.AddWithValue("@名称", If(srcBookName(userCount, bookCount), ""))
                        mySqlCommand.ExecuteNonQuery()
                    End If
                    mySqlReader.Close()

                    'パレット名称
                    For pltCount = 0 To 9
                        ' Palette keys add the palette index, for example USER1_7_3. Book and
                        ' palette numbers are zero-based here, while the combo boxes show them
                        ' one-based.
                        mySqlCommand = New OleDbCommand("SELECT 名称 FROM マクロ WHERE key = ""USER" & userCount & "_" & bookCount & "_" & pltCount & """", mySqlConnection)
                        mySqlReader = mySqlCommand.ExecuteReader()
                        If mySqlReader.Read Then
                            mySqlCommand = New OleDbCommand("UPDATE マクロ SET 名称 = ? WHERE key = ?", mySqlConnection)
                            mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrPltName(userCount, bookCount, pltCount), ""))
                            mySqlCommand.Parameters.AddWithValue("@key", "USER" & userCount & "_" & bookCount & "_" & pltCount)
                            mySqlCommand.ExecuteNonQuery()
                        Else
                            mySqlCommand = New OleDbCommand("INSERT INTO マクロ VALUES(?,?)", mySqlConnection)
                            mySqlCommand.Parameters.AddWithValue("@key", "USER" & userCount & "_" & bookCount & "_" & pltCount)
                            mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrPltName(userCount, bookCount, pltCount), ""))
                            mySqlCommand.ExecuteNonQuery()
                        End If
                        mySqlReader.Close()
                    Next
                    For pltCount = 0 To 9
                        For ctrlCount = 0 To 9
                            ' Entry keys add _CTRL<k> or _ALT<k>, giving 20 keys per palette.
                            mySqlCommand = New OleDbCommand("SELECT 名称 FROM マクロ WHERE key = ""USER" & userCount & "_" & bookCount & "_" & pltCount & "_CTRL" & ctrlCount & """", mySqlConnection)
                            mySqlReader = mySqlCommand.ExecuteReader()
                            If mySqlReader.Read Then
                                '更新
                                mySqlCommand = New OleDbCommand("UPDATE マクロ SET 名称 = ? WHERE  key = ?", mySqlConnection)
                                mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrNameCtr(userCount, bookCount, pltCount, ctrlCount), ""))
                                mySqlCommand.Parameters.AddWithValue("@key", "USER" & userCount & "_" & bookCount & "_" & pltCount & "_CTRL" & ctrlCount)
                                mySqlCommand.ExecuteNonQuery()
                            Else
                                mySqlCommand = New OleDbCommand("INSERT INTO マクロ VALUES(?,?)", mySqlConnection)
                                mySqlCommand.Parameters.AddWithValue("@key", "USER" & userCount & "_" & bookCount & "_" & pltCount & "_CTRL" & ctrlCount)
                                mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrNameCtr(userCount, bookCount, pltCount, ctrlCount), ""))
                                mySqlCommand.ExecuteNonQuery()
                            End If
                            mySqlReader.Close()
                            mySqlCommand = New OleDbCommand("SELECT 名称 FROM マクロ WHERE key = ""USER" & userCount & "_" & bookCount & "_" & pltCount & "_ALT" & ctrlCount & """", mySqlConnection)
                            mySqlReader = mySqlCommand.ExecuteReader()
                            If mySqlReader.Read Then
                                '更新
                                mySqlCommand = New OleDbCommand("UPDATE マクロ SET 名称 = ? WHERE  key = ?", mySqlConnection)
                                mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrNameAlt(userCount, bookCount, pltCount, ctrlCount), ""))
                                mySqlCommand.Parameters.AddWithValue("@key", "USER" & userCount & "_" & bookCount & "_" & pltCount & "_ALT" & ctrlCount)
                                mySqlCommand.ExecuteNonQuery()
                            Else
                                mySqlCommand = New OleDbCommand("INSERT INTO マクロ VALUES(?,?)", mySqlConnection)
                                mySqlCommand.Parameters.AddWithValue("@key", "USER" & userCount & "_" & bookCount & "_" & pltCount & "_ALT" & ctrlCount)
                                mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrNameAlt(userCount, bookCount, pltCount, ctrlCount), ""))
                                mySqlCommand.ExecuteNonQuery()
                            End If
                            mySqlReader.Close()
                        Next
                    Next
                    ' Progress is set once per book after all 211 keys for that book have been
                    ' written.
                    ProgressForm.ProgressBar1.Value = userCount * 200 + bookCount * 10
                    ProgressForm.Update()
                Next
            Next

            ProgressForm.Dispose()

            mySqlConnection.Close()
        Catch ex As Exception
            ' Any failure is reported in a message box and the routine ends. Rows written before
            ' the failure stay in the database.
            MsgBox("writeMacroToDB:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Upserts one palette's worth of raw names for the given character, book and palette: the
    ''' character key, the book key, the palette key and its 20 entry keys. ReadMacro calls it once
    ''' per parsed file, so the character and book rows are rewritten for every palette file.
    ''' </summary>
    Public Sub writeMacroToDB2(ByVal update_userNo As Integer, ByVal update_bookNo As Integer, ByVal update_pltNo As Integer)
        Try
            Dim mySqlConnection As New OleDbConnection

            mySqlConnection.ConnectionString = _
            "Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "Data Source=.\mcr.mdb;"
            mySqlConnection.Open()

            Dim mySqlCommand As OleDbCommand
            Dim mySqlReader As OleDbDataReader
            Dim ctrlCount As Integer


            'DBにユーザーの書き込み
            'select
            mySqlCommand = New OleDbCommand("SELECT 名称 FROM マクロ WHERE key = ""USER" & update_userNo & """", mySqlConnection)
            ' The same select-then-update-or-insert pattern as writeMacroToDB is used, with the
            ' indices passed in instead of loop counters.
            mySqlReader = mySqlCommand.ExecuteReader()
            If mySqlReader.Read Then
                'update
                mySqlCommand = New OleDbCommand("UPDATE マクロ SET 名称 = ? WHERE key= ?", mySqlConnection)
                mySqlCommand.Parameters.AddWithValue("@名称", If(srcUserName(update_userNo), ""))
                mySqlCommand.Parameters.AddWithValue("@key", "USER" & update_userNo)
                mySqlCommand.ExecuteNonQuery()
            Else
                'insert
                mySqlCommand = New OleDbCommand("INSERT INTO マクロ VALUES(?,?)", mySqlConnection)
                mySqlCommand.Parameters.AddWithValue("@key", "USER" & update_userNo)
                mySqlCommand.Parameters.AddWithValue("@名称", If(srcUserName(update_userNo), ""))
                mySqlCommand.ExecuteNonQuery()
            End If
            mySqlReader.Close()

            'ブック名称
            mySqlCommand = New OleDbCommand("SELECT 名称 FROM マクロ WHERE key = ""USER" & update_userNo & "_" & update_bookNo & """", mySqlConnection)
            mySqlReader = mySqlCommand.ExecuteReader()
            If mySqlReader.Read Then
                mySqlCommand = New OleDbCommand("UPDATE マクロ SET 名称 = ? WHERE key = ?", mySqlConnection)
                mySqlCommand.Parameters.AddWithValue("@名称", If(srcBookName(update_userNo, update_bookNo), ""))
                mySqlCommand.Parameters.AddWithValue("@key", "USER" & update_userNo & "_" & update_bookNo)
                mySqlCommand.ExecuteNonQuery()
            Else
                mySqlCommand = New OleDbCommand("INSERT INTO マクロ VALUES(?,?)", mySqlConnection)
                mySqlCommand.Parameters.AddWithValue("@key", "USER" & update_userNo & "_" & update_bookNo)
                mySqlCommand.Parameters.AddWithValue("@名称", If(srcBookName(update_userNo, update_bookNo), ""))
                mySqlCommand.ExecuteNonQuery()
            End If
            mySqlReader.Close()


            'パレット名称
            mySqlCommand = New OleDbCommand("SELECT 名称 FROM マクロ WHERE key = ""USER" & update_userNo & "_" & update_bookNo & "_" & update_pltNo & """", mySqlConnection)
            mySqlReader = mySqlCommand.ExecuteReader()
            If mySqlReader.Read Then
                mySqlCommand = New OleDbCommand("UPDATE マクロ SET 名称 = ? WHERE key = ?", mySqlConnection)
                mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrPltName(update_userNo, update_bookNo, update_pltNo), ""))
                mySqlCommand.Parameters.AddWithValue("@key", "USER" & update_userNo & "_" & update_bookNo & "_" & update_pltNo)
                mySqlCommand.ExecuteNonQuery()
            Else
                mySqlCommand = New OleDbCommand("INSERT INTO マクロ VALUES(?,?)", mySqlConnection)
                mySqlCommand.Parameters.AddWithValue("@key", "USER" & update_userNo & "_" & update_bookNo & "_" & update_pltNo)
                mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrPltName(update_userNo, update_bookNo, update_pltNo), ""))
                mySqlCommand.ExecuteNonQuery()
            End If
            mySqlReader.Close()
            ' Each of the ten entries writes its CTRL key and then its ALT key, reading from
            ' srcMcrNameCtr and srcMcrNameAlt, which must already hold this palette's parsed
            ' names.
            For ctrlCount = 0 To 9
                mySqlCommand = New OleDbCommand("SELECT 名称 FROM マクロ WHERE key = ""USER" & update_userNo & "_" & update_bookNo & "_" & update_pltNo & "_CTRL" & ctrlCount & """", mySqlConnection)
                mySqlReader = mySqlCommand.ExecuteReader()
                If mySqlReader.Read Then
                    '更新
                    mySqlCommand = New OleDbCommand("UPDATE マクロ SET 名称 = ? WHERE  key = ?", mySqlConnection)
                    mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrNameCtr(update_userNo, update_bookNo, update_pltNo, ctrlCount), ""))
                    mySqlCommand.Parameters.AddWithValue("@key", "USER" & update_userNo & "_" & update_bookNo & "_" & update_pltNo & "_CTRL" & ctrlCount)
                    mySqlCommand.ExecuteNonQuery()
                Else
                    mySqlCommand = New OleDbCommand("INSERT INTO マクロ VALUES(?,?)", mySqlConnection)
                    mySqlCommand.Parameters.AddWithValue("@key", "USER" & update_userNo & "_" & update_bookNo & "_" & update_pltNo & "_CTRL" & ctrlCount)
                    mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrNameCtr(update_userNo, update_bookNo, update_pltNo, ctrlCount), ""))
                    mySqlCommand.ExecuteNonQuery()
                End If
                mySqlReader.Close()
                mySqlCommand = New OleDbCommand("SELECT 名称 FROM マクロ WHERE key = ""USER" & update_userNo & "_" & update_bookNo & "_" & update_pltNo & "_ALT" & ctrlCount & """", mySqlConnection)
                mySqlReader = mySqlCommand.ExecuteReader()
                If mySqlReader.Read Then
                    '更新
                    mySqlCommand = New OleDbCommand("UPDATE マクロ SET 名称 = ? WHERE  key = ?", mySqlConnection)
                    mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrNameAlt(update_userNo, update_bookNo, update_pltNo, ctrlCount), ""))
                    mySqlCommand.Parameters.AddWithValue("@key", "USER" & update_userNo & "_" & update_bookNo & "_" & update_pltNo & "_ALT" & ctrlCount)
                    mySqlCommand.ExecuteNonQuery()
                Else
                    mySqlCommand = New OleDbCommand("INSERT INTO マクロ VALUES(?,?)", mySqlConnection)
                    mySqlCommand.Parameters.AddWithValue("@key", "USER" & update_userNo & "_" & update_bookNo & "_" & update_pltNo & "_ALT" & ctrlCount)
                    mySqlCommand.Parameters.AddWithValue("@名称", If(srcMcrNameAlt(update_userNo, update_bookNo, update_pltNo, ctrlCount), ""))
                    mySqlCommand.ExecuteNonQuery()
                End If
                mySqlReader.Close()
            Next
            mySqlConnection.Close()
        Catch ex As Exception
            ' The message uses the writeMacroToDB prefix, so this routine's errors cannot be told
            ' apart from the full save's errors by text alone.
            MsgBox("writeMacroToDB:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the display names edited for one palette into the 変換 table. Rows are keyed by raw
    ''' name, so an edit applies to every place the same raw text appears, in any palette or
    ''' character.
    ''' </summary>
    Public Sub writeMacroToDB3(ByVal update_userNo As Integer, ByVal update_bookNo As Integer, ByVal update_pltNo As Integer)

        'name変更
        Try
            Dim mySqlConnection As New OleDbConnection

            mySqlConnection.ConnectionString = _
            "Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "Data Source=.\mcr.mdb;"
            mySqlConnection.Open()
            Dim mySqlCommand As OleDbCommand
            Dim ctrlCount As Integer

            '変換テーブルに保存
            For ctrlCount = 0 To 9
                ' This only UPDATEs and never inserts. A raw name that 変換 never recorded matches
                ' no row, and its edit is not saved.
                mySqlCommand = New OleDbCommand("UPDATE 変換 SET rs = ? WHERE  key = ?", mySqlConnection)
                mySqlCommand.Parameters.AddWithValue("@rs", If(mcrNameCtr(update_userNo, update_bookNo, update_pltNo, ctrlCount), ""))
                ' The key is the raw name. Two entries with the same raw text share one row, so
                ' the ALT update that follows can overwrite the CTRL update made just before it.
                mySqlCommand.Parameters.AddWithValue("@key", If(srcMcrNameCtr(update_userNo, update_bookNo, update_pltNo, ctrlCount), ""))
                mySqlCommand.ExecuteNonQuery()
                mySqlCommand = New OleDbCommand("UPDATE 変換 SET rs = ? WHERE  key = ?", mySqlConnection)
                mySqlCommand.Parameters.AddWithValue("@rs", If(mcrNameAlt(update_userNo, update_bookNo, update_pltNo, ctrlCount), ""))
                mySqlCommand.Parameters.AddWithValue("@key", If(srcMcrNameAlt(update_userNo, update_bookNo, update_pltNo, ctrlCount), ""))
                mySqlCommand.ExecuteNonQuery()

            Next
            mySqlConnection.Close()
        Catch ex As Exception
            MsgBox("writeMacroToDB3:" & ex.Message)
        End Try
        ' The form is repainted so that the edited values are drawn before the confirmation
        ' message appears.
        Me.Update()
    End Sub
    ''' <summary>
    ''' Rebuilds all name arrays from the マクロ table without touching the files. Characters are read
    ''' in order until the first missing USER&lt;n&gt; key, and each raw name is passed through 変換
    ''' to get its display text. Missing rows are filled with marker strings instead of raising an
    ''' error.
    ''' </summary>
    Public Sub readMacroFromDB()
        Try

            Dim mySqlConnection As New OleDbConnection

            mySqlConnection.ConnectionString = _
            "Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "Data Source=.\mcr.mdb;"
            mySqlConnection.Open()

            Dim userCountInt As Integer
            For userCountInt = 0 To 19
                Dim mySqlCommand As OleDbCommand
                Dim mySqlReader As OleDbDataReader
                Dim ReadString As String

                ' LIKE with no wildcard behaves like an equality match on USER<n>.
                ReadString = "SELECT 名称 FROM マクロ WHERE key LIKE 'USER" & userCountInt & "'"
                mySqlCommand = New OleDbCommand(ReadString, mySqlConnection)
                mySqlReader = mySqlCommand.ExecuteReader()
                If mySqlReader.Read Then
                    ' GetString throws if the stored value is NULL. The writers always store "" in
                    ' place of Nothing, which keeps these columns non-null.
                    srcUserName(userCountInt) = mySqlReader.GetString(0)
                    userName(userCountInt) = 変換("キャラクター名称", srcUserName(userCountInt))
                    userNameCB.Items.Add(userName(userCountInt))
                Else
                    mySqlReader.Close()
                    ' Reading stops at the first gap, so USER0, USER1 and USER3 without USER2
                    ' loads only two characters.
                    Exit For
                End If
                mySqlReader.Close()
            Next
            ' With no character rows the routine returns early and opens no progress window.
            If userCountInt = 0 Then
                mySqlConnection.Close()
                Exit Sub
            End If

            Dim userCount, bookCount, mcrPltCount, ctrlCount As Integer


            ' The count is taken from userName rather than from the loop above, so non-empty names
            ' left over from an earlier load also count.
            Dim userCountInt2 As Integer = 0
            Do While userCountInt2 <= 19 AndAlso userName(userCountInt2) <> ""
                userCountInt2 = userCountInt2 + 1
            Loop

            ProgressForm.ProgressBar1.Maximum = 200 * userCountInt2
            ProgressForm.Text = "データーベースからの読み出し"
            ProgressForm.Show()
            ProgressForm.Update()

            For userCount = 0 To userCountInt2 - 1

                ' Books, palettes and entries are read in the same nested order and with the same
                ' key formats that writeMacroToDB uses.
                For bookCount = 0 To 19
                    Dim mySqlCommand As OleDbCommand
                    Dim mySqlReader As OleDbDataReader
                    Dim ReadString As String

                    ReadString = "SELECT 名称 FROM マクロ WHERE key = ""USER" & userCount & "_" & bookCount & """"

                    mySqlCommand = New OleDbCommand(ReadString, mySqlConnection)
                    mySqlReader = mySqlCommand.ExecuteReader()
                    If mySqlReader.Read Then
                        srcBookName(userCount, bookCount) = mySqlReader.GetString(0)
                        ' Book display names are computed before the palettes so that the title
                        ' strings below can include them.
                        bookName(userCount, bookCount) = 変換(userName(userCount) + " ブックの名称", srcBookName(userCount, bookCount))
                    Else
                        ' A missing book row leaves the marker "error" in both arrays. That marker
                        ' then appears in the combo box and in later 変換 titles.
                        srcBookName(userCount, bookCount) = "error"
                        bookName(userCount, bookCount) = "error"

                    End If
                    mySqlReader.Close()

                    For mcrPltCount = 0 To 9
                        ReadString = "SELECT 名称 FROM マクロ WHERE key = ""USER" & userCount & "_" & bookCount & "_" & mcrPltCount & """"

                        mySqlCommand = New OleDbCommand(ReadString, mySqlConnection)
                        mySqlReader = mySqlCommand.ExecuteReader()
                        If mySqlReader.Read Then
                            srcMcrPltName(userCount, bookCount, mcrPltCount) = mySqlReader.GetString(0)
                            mcrPltName(userCount, bookCount, mcrPltCount) = 変換(userName(userCount) + " " + bookName(userCount, bookCount) + "パレット(" & ctrlCount & ")名称", srcMcrPltName(userCount, bookCount, mcrPltCount))

                        Else
                            ' A missing palette row becomes a single space rather than an empty
                            ' string.
                            srcMcrPltName(userCount, bookCount, mcrPltCount) = " "
                            mcrPltName(userCount, bookCount, mcrPltCount) = " "
                        End If
                        mySqlReader.Close()
                    Next

                    For mcrPltCount = 0 To 9

                        For ctrlCount = 0 To 9
                            'CTRL
                            ReadString = "SELECT 名称 FROM マクロ WHERE key = ""USER" & userCount & "_" & bookCount & "_" & mcrPltCount & "_CTRL" & ctrlCount & """"
                            mySqlCommand = New OleDbCommand(ReadString, mySqlConnection)
                            mySqlReader = mySqlCommand.ExecuteReader()
                            If mySqlReader.Read Then
                                srcMcrNameCtr(userCount, bookCount, mcrPltCount, ctrlCount) = mySqlReader.GetString(0)
                                mcrNameCtr(userCount, bookCount, mcrPltCount, ctrlCount) = 変換(userName(userCount) + " " + bookName(userCount, bookCount) + " " + mcrPltName(userCount, bookCount, mcrPltCount) + " CTRL(" & ctrlCount & ")名称", srcMcrNameCtr(userCount, bookCount, mcrPltCount, ctrlCount))

                            Else
                                ' Missing entry rows get the literal marker "notFount" in both the
                                ' raw and the display arrays.
                                srcMcrNameCtr(userCount, bookCount, mcrPltCount, ctrlCount) = "notFount"
                                mcrNameCtr(userCount, bookCount, mcrPltCount, ctrlCount) = "notFount"
                            End If
                            mySqlReader.Close()
                            'ALT
                            ReadString = "SELECT 名称 FROM マクロ WHERE key = ""USER" & userCount & "_" & bookCount & "_" & mcrPltCount & "_ALT" & ctrlCount & """"
                            mySqlCommand = New OleDbCommand(ReadString, mySqlConnection)
                            mySqlReader = mySqlCommand.ExecuteReader()
                            If mySqlReader.Read Then
                                srcMcrNameAlt(userCount, bookCount, mcrPltCount, ctrlCount) = mySqlReader.GetString(0)
                                mcrNameAlt(userCount, bookCount, mcrPltCount, ctrlCount) = 変換(userName(userCount) + " " + bookName(userCount, bookCount) + " " + mcrPltName(userCount, bookCount, mcrPltCount) + " ALT(" & ctrlCount & ")名称", srcMcrNameAlt(userCount, bookCount, mcrPltCount, ctrlCount))

                            Else
                                srcMcrNameAlt(userCount, bookCount, mcrPltCount, ctrlCount) = "notFount"
                                mcrNameAlt(userCount, bookCount, mcrPltCount, ctrlCount) = "notFount"
                            End If
                            mySqlReader.Close()
                        Next
                    Next
                    ' Progress uses the same 200-per-character, 10-per-book scale as ReadMacro.
                    ProgressForm.ProgressBar1.Value = userCount * 200 + bookCount * 10
                    ProgressForm.Update()
                Next
            Next
            ProgressForm.Dispose()

            mySqlConnection.Close()

        Catch ex As Exception
            ' On any exception the arrays keep whatever was loaded up to that point.
            MsgBox("データーベースからの読み込みに失敗しました！。:" & ex.Message)
        End Try

    End Sub


    '変更（名称）
    Private Sub bookNameCB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bookNameCB.MouseUp
        ' A right-click renames the selected book. Its display text is replaced in both the combo
        ' box item and bookName.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim userCountInt, bookCountInt, mcrPltCountInt As Integer
            userCountInt = userNameCB.SelectedIndex
            bookCountInt = bookNameCB.SelectedIndex
            mcrPltCountInt = pltNameCB.SelectedIndex
            If bookCountInt >= 0 Then
                ' 名称を変更する shows the raw name in the dialog and returns either the new text, the
                ' raw name if the dialog is cancelled, or "error". The item loses its " (n)"
                ' suffix either way.
                bookNameCB.Items(bookCountInt) = 名称を変更する(bookName(userCountInt, bookCountInt) + "を変更します", srcBookName(userCountInt, bookCountInt))
                ' The combo box item is copied back so that the array and the list show the same
                ' string.
                bookName(userCountInt, bookCountInt) = bookNameCB.Items(bookCountInt)
                Me.Update()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Choosing a book repopulates the palette list with all ten palettes of the selected character
    ''' and book. The palette selection and the text boxes are not reset here.
    ''' </summary>
    Private Sub bookNameCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bookNameCB.SelectedIndexChanged
        Dim userCountInt, bookCountInt, mcrPltCountInt As Integer
        userCountInt = userNameCB.SelectedIndex
        bookCountInt = bookNameCB.SelectedIndex
        pltNameCB.Items.Clear()
        pltNameCB.Text = ""
        For mcrPltCountInt = 0 To 9
            ' The suffix numbers are one-based, so the array index 0 appears as "(1)".
            pltNameCB.Items.Add(mcrPltName(userCountInt, bookCountInt, mcrPltCountInt) & " (" & mcrPltCountInt + 1 & ")")
        Next
    End Sub
    ''' <summary>
    ''' A right-click renames the selected character, using the same flow as book renaming.
    ''' </summary>
    Private Sub userNameCB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles userNameCB.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim userCountInt, bookCountInt, mcrPltCountInt As Integer
            userCountInt = userNameCB.SelectedIndex
            bookCountInt = bookNameCB.SelectedIndex
            mcrPltCountInt = pltNameCB.SelectedIndex
            If userCountInt >= 0 Then
                userNameCB.Items(userCountInt) = 名称を変更する(userName(userCountInt) + "を変更します", srcUserName(userCountInt))
                userName(userCountInt) = userNameCB.Items(userCountInt)
                Me.Update()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Changing the character clears both dependent lists, because book and palette indices only
    ''' make sense within one character.
    ''' </summary>
    Private Sub userNameCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userNameCB.SelectedIndexChanged
        Dim userCountInt, bookCountInt As Integer
        userCountInt = userNameCB.SelectedIndex
        bookNameCB.Items.Clear()
        bookNameCB.Text = ""
        pltNameCB.Items.Clear()
        pltNameCB.Text = ""
        For bookCountInt = 0 To 19
            ' Adds all 20 books for the chosen character, showing each as its display name
            ' followed by its one-based number.
            bookNameCB.Items.Add(bookName(userCountInt, bookCountInt) & " (" & bookCountInt + 1 & ")")
        Next
    End Sub

    ''' <summary>
    ''' A right-click renames the selected palette. The new display name feeds the title text of
    ''' later 変換 lookups but is not written to the マクロ table.
    ''' </summary>
    Private Sub pltNameCB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pltNameCB.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim userCountInt, bookCountInt, mcrPltCountInt As Integer
            userCountInt = userNameCB.SelectedIndex
            bookCountInt = bookNameCB.SelectedIndex
            mcrPltCountInt = pltNameCB.SelectedIndex
            If mcrPltCountInt >= 0 Then
                pltNameCB.Items(mcrPltCountInt) = 名称を変更する(mcrPltName(userCountInt, bookCountInt, mcrPltCountInt) + "を変更します", srcMcrPltName(userCountInt, bookCountInt, mcrPltCountInt))
                mcrPltName(userCountInt, bookCountInt, mcrPltCountInt) = pltNameCB.Items(mcrPltCountInt)
                Me.Update()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the display names of the selected palette's 20 entries. It relies on the character and
    ''' book selections made earlier in the same order.
    ''' </summary>
    Private Sub pltNameCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pltNameCB.SelectedIndexChanged

        Dim userCountInt, bookCountInt, mcrPltCountInt As Integer
        userCountInt = userNameCB.SelectedIndex
        bookCountInt = bookNameCB.SelectedIndex
        mcrPltCountInt = pltNameCB.SelectedIndex

        ' Text boxes 1 to 10 map to entry indices 0 to 9.
        tb_ctrl1.Text = mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 0)
        tb_ctrl2.Text = mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 1)
        tb_ctrl3.Text = mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 2)
        tb_ctrl4.Text = mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 3)
        tb_ctrl5.Text = mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 4)
        tb_ctrl6.Text = mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 5)
        tb_ctrl7.Text = mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 6)
        tb_ctrl8.Text = mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 7)
        tb_ctrl9.Text = mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 8)
        tb_ctrl10.Text = mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 9)

        tb_alt1.Text = mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 0)
        tb_alt2.Text = mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 1)
        tb_alt3.Text = mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 2)
        tb_alt4.Text = mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 3)
        tb_alt5.Text = mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 4)
        tb_alt6.Text = mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 5)
        tb_alt7.Text = mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 6)
        tb_alt8.Text = mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 7)
        tb_alt9.Text = mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 8)
        tb_alt10.Text = mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 9)
    End Sub
    ''' <summary>
    ''' Looks up the display text for a raw string in the 変換 table. The first time a raw string is
    ''' seen, it inserts an identity mapping and returns the raw string. It returns "error" if
    ''' anything throws. The title is only used to label the rename form and the error message.
    ''' </summary>
    Private Function 変換(ByVal title As String, ByVal srcString As String)
        変換 = "error"
        Try
            Dim mySqlConnection As New OleDbConnection
            mySqlConnection.ConnectionString = _
            "Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "Data Source=.\mcr.mdb;"
            mySqlConnection.Open()

            Dim mySqlCommand As OleDbCommand
            Dim mySqlReader As OleDbDataReader

            ' The key parameter is the raw text itself, so identical raw strings from different
            ' files share one translation row.
            mySqlCommand = New OleDbCommand("SELECT rs FROM 変換 WHERE key = ?", mySqlConnection)
            ' A Nothing raw string is looked up as "".
            mySqlCommand.Parameters.AddWithValue("@key", If(srcString, ""))
            mySqlReader = mySqlCommand.ExecuteReader()
            If mySqlReader.Read Then
                変換 = mySqlReader.GetString(0)
            Else
                ' The rename form is prefilled with the raw name and the title, but this branch
                ' only records the identity mapping.
                With 名称変更
                    .Text = title
                    .Label1.Text = srcString
                    .TextBox1.Text = srcString
                    ' The INSERT's parameters follow the table's column order, key and then rs.
                    mySqlCommand = New OleDbCommand("INSERT INTO 変換 VALUES(?,?)", mySqlConnection)
                    mySqlCommand.Parameters.AddWithValue("@key", If(srcString, ""))
                    mySqlCommand.Parameters.AddWithValue("@rs", If(srcString, ""))
                    mySqlCommand.ExecuteNonQuery()
                    変換 = srcString
                End With
            End If
            ' The reader and connection are closed only on the success path. A new connection is
            ' opened on every call, so callers that loop pay one open per name.
            mySqlReader.Close()
            mySqlConnection.Close()
        Catch ex As Exception
            MsgBox("変換:" & ex.Message & Chr(13) & title & "[" & srcString & "]")
        End Try
    End Function
    ''' <summary>
    ''' Asks the user for a new display text for a raw name that already has a 変換 row and saves the
    ''' answer to that row. It returns the new text on OK, the raw name on cancel, and "error" if
    ''' the row is missing or an exception occurs.
    ''' </summary>
    Private Function 名称を変更する(ByVal title As String, ByVal srcString As String)
        名称を変更する = "error"
        Try
            Dim mySqlConnection As New OleDbConnection
            mySqlConnection.ConnectionString = _
            "Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "Data Source=.\mcr.mdb;"
            mySqlConnection.Open()

            Dim mySqlCommand As OleDbCommand
            Dim mySqlReader As OleDbDataReader

            ' The row must already exist. 変換 creates it when the name is first loaded, so renaming
            ' a name that was never loaded reaches the error branch.
            mySqlCommand = New OleDbCommand("SELECT rs FROM 変換 WHERE key = ?", mySqlConnection)
            mySqlCommand.Parameters.AddWithValue("@key", If(srcString, ""))
            mySqlReader = mySqlCommand.ExecuteReader()
            If mySqlReader.Read Then
                With 名称変更
                    .Text = title
                    .Label1.Text = srcString
                    .TextBox1.Text = srcString
                    ' ShowDialog blocks until the user closes the rename form, and the save
                    ' happens only if the form returns OK.
                    If (.ShowDialog() = DialogResult.OK) Then
                        ' This overwrites the shared translation row, so every other entry with
                        ' the same raw text shows the new name the next time it is converted.
                        mySqlCommand = New OleDbCommand("UPDATE  変換 SET rs = ? WHERE key = ?", mySqlConnection)
                        mySqlCommand.Parameters.AddWithValue("@rs", .TextBox1.Text)
                        mySqlCommand.Parameters.AddWithValue("@key", If(srcString, ""))
                        mySqlCommand.ExecuteNonQuery()
                        MsgBox("名称:[" & .Label1.Text & "]は、[" & .TextBox1.Text & "]に変更されました。")
                        名称を変更する = .TextBox1.Text
                    Else
                        ' On cancel the raw name is returned rather than the previous display
                        ' name, so the combo box shows the untranslated text until the next load.
                        MsgBox("名称:" & .Label1.Text & "変更されていません。")
                        名称を変更する = srcString
                    End If
                End With
            Else
                MsgBox("致命的エラー")
            End If
            mySqlReader.Close()
            mySqlConnection.Close()
        Catch ex As Exception
            MsgBox("変換:" & ex.Message & Chr(13) & title & "[" & srcString & "]")
        End Try
    End Function
    ''' <summary>
    ''' Decides whether a file needs re-parsing by comparing its last-write time with the time
    ''' recorded in the ファイル table, and records the new time as a side effect. The return codes are
    ''' 0 for new, 1 for changed, 2 for unchanged, 3 for missing and -1 for error.
    ''' </summary>
    Public Function ファイルチェック(ByVal filename As String)
        '更新日を基に書き換えるべきならDBを更新
        Dim oldDate, newDate As Date
        ' A missing file returns 3 before the database is opened, so no ファイル row is created for
        ' it.
        If File.Exists(filename) = False Then
            Return 3
        End If
        ' The full path is both the table key and the lookup value, so the same file reached
        ' through a different path counts as a new file.
        newDate = FileSystem.FileDateTime(filename)
        Try

            Dim mySqlConnection As New OleDbConnection

            mySqlConnection.ConnectionString = _
            "Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "Data Source=.\mcr.mdb;"
            mySqlConnection.Open()
            Dim mySqlCommand As OleDbCommand
            Dim mySqlReader As OleDbDataReader

            mySqlCommand = New OleDbCommand("SELECT 更新日時 FROM ファイル WHERE ファイル名 = ?", mySqlConnection)
            mySqlCommand.Parameters.AddWithValue("@ファイル名", filename)
            mySqlReader = mySqlCommand.ExecuteReader()
            If mySqlReader.Read Then
                oldDate = mySqlReader.GetDateTime(0)
                ' Timestamps within the same minute are treated as unchanged. A rewrite less than
                ' a minute after the last recorded time can therefore return 2 and be skipped.
                If DateDiff(DateInterval.Minute, oldDate, newDate) = 0 Then
                    mySqlConnection.Close()
                    Return 2
                End If
                ' The timestamp is stored before the file is parsed. If parsing fails later, the
                ' file is still treated as up to date on the next load.
                mySqlCommand = New OleDbCommand("UPDATE ファイル SET 更新日時 = ? WHERE ファイル名= ?", mySqlConnection)
                ' The date parameter is given an explicit Date type so that Jet receives a date
                ' value rather than a string.
                mySqlCommand.Parameters.Add("@更新日時", OleDbType.Date).Value = newDate
                mySqlCommand.Parameters.AddWithValue("@ファイル名", filename)
                mySqlCommand.ExecuteNonQuery()
                mySqlConnection.Close()
                Return 1
            Else
                ' A first sighting inserts the file with its current time, with parameters in the
                ' table's column order, filename and then 更新日時.
                mySqlCommand = New OleDbCommand("INSERT INTO ファイル VALUES(?,?)", mySqlConnection)
                mySqlCommand.Parameters.AddWithValue("@ファイル名", filename)
                mySqlCommand.Parameters.Add("@更新日時", OleDbType.Date).Value = newDate
                mySqlCommand.ExecuteNonQuery()
                mySqlConnection.Close()
                Return 0
            End If
        Catch ex As Exception
            MsgBox("ファイルチェック:" + filename + ex.Message)
            ' An error returns -1, which ReadMacro treats like an unchanged file and skips.
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Saves the 20 text boxes as the display names of the selected palette and writes them to the
    ''' 変換 table through writeMacroToDB3.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim userCountInt, bookCountInt, mcrPltCountInt As Integer
        userCountInt = userNameCB.SelectedIndex
        bookCountInt = bookNameCB.SelectedIndex
        mcrPltCountInt = pltNameCB.SelectedIndex
        ' All three selections are required. Without them the indices would be -1 and the array
        ' writes would be out of range.
        If userCountInt >= 0 And bookCountInt >= 0 And mcrPltCountInt >= 0 Then
            mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 0) = tb_ctrl1.Text
            mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 1) = tb_ctrl2.Text
            mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 2) = tb_ctrl3.Text
            mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 3) = tb_ctrl4.Text
            mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 4) = tb_ctrl5.Text
            mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 5) = tb_ctrl6.Text
            mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 6) = tb_ctrl7.Text
            mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 7) = tb_ctrl8.Text
            mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 8) = tb_ctrl9.Text
            mcrNameCtr(userCountInt, bookCountInt, mcrPltCountInt, 9) = tb_ctrl10.Text

            mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 0) = tb_alt1.Text
            mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 1) = tb_alt2.Text
            mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 2) = tb_alt3.Text
            mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 3) = tb_alt4.Text
            mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 4) = tb_alt5.Text
            mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 5) = tb_alt6.Text
            mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 6) = tb_alt7.Text
            mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 7) = tb_alt8.Text
            mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 8) = tb_alt9.Text
            mcrNameAlt(userCountInt, bookCountInt, mcrPltCountInt, 9) = tb_alt10.Text

            ' Only the translation table is updated. The raw names in the マクロ table stay as they
            ' were parsed from the files.
            writeMacroToDB3(userCountInt, bookCountInt, mcrPltCountInt)
            Me.Update()
            MsgBox("変更を保存しました。")
        End If
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Form4 is shown modally, so this form waits until it closes.
        Form4.ShowDialog()
    End Sub


    ''' <summary>
    ''' Turns one six-byte code sequence into phrase text taken from item.txt or text.txt. It
    ''' returns "error" when GetIni returns its default and "定型文エラー" when the second byte is not one
    ''' of the handled values. Angle brackets at either end of the result are removed.
    ''' </summary>
    Private Function replaceString(ByVal tmp() As Byte) As String
        Dim No As Integer

        ' The second byte decides how the lookup key is built.
        If tmp(1) = &H07 Or tmp(1) = &H0A Then
            If tmp(1) = &H0A Then
                ' With &H0A, the number is the single fourth byte, so a value of 12 looks up key
                ' "12".
                No = tmp(3)
            Else
                ' With &H07, the fourth and fifth bytes form a big-endian 16-bit number. For
                ' example, bytes 1 and 44 give 1*256+44 = 300.
                No = tmp(3) * 256 + tmp(4)
            End If
            ' The number is looked up as a key under the section "item" in item.txt in the working
            ' directory, with "error" as the default.
            replaceString = GetIni("item", No.ToString(), "error", ".\item.txt")
        ElseIf tmp(1) = &H02 Or tmp(1) = &H04 Then
            ' With &H02 or &H04, the fourth byte names the section and the fifth byte names the
            ' key in text.txt. For example, bytes 3 and 17 look up section "3", key "17".
            replaceString = GetIni(tmp(3).ToString(), tmp(4).ToString(), "error", ".\text.txt")
        Else
            replaceString = ("定型文エラー")
        End If
        ' Chr(60) and Chr(62) are the characters < and >.
        Dim c() As Char = New Char(1) {}
        c(0) = Chr(60) '<
        c(1) = Chr(62) '>

        ' Trim removes these characters only at the ends, so a bracket inside the phrase stays.
        replaceString = replaceString.Trim(c)

    End Function

    ''' <summary>
    ''' Opens a new 金庫Dialog in the first slot that is empty or whose dialog has been hidden, and
    ''' replaces any hidden instance with a fresh one.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim I As Integer
        ' Slots are scanned from 0 upward, so a freed low slot is reused before any later one.
        For I = 0 To 金庫.Length - 1
            If 金庫(I) Is Nothing Then
                金庫(I) = New 金庫Dialog
                金庫(I).Show()
                Return
            ElseIf 金庫(I).Visible = False Then
                金庫(I) = New 金庫Dialog
                金庫(I).Show()
                Return
            End If
        Next
        ' This is reached only when every slot holds a visible dialog.
        MsgBox("金庫の表示は20個が限界です")
    End Sub


End Class
