' Clears FI_Rights_Master_Oth_lan and fills it again with right names for languages 2 to 7, then
' adds Russian to FI_Language_Master. Control runs straight down one method. It opens the class
' connection, adds the English column and deletes every row. It then sends one statement per row:
' first as SQL text built in SqlStr, with an Access or a SQL Server literal form, and later
' through helper calls that take a language, a right, a text and sometimes an English text. The
' shared state is the class connection and command, the two database flags, and the reused SqlStr
' and Error_Msg. The ALTER must come before the four-column inserts, and the delete before every
' insert.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Partial Public Class PrisaTroTrans

#Region "Database Script After Release 7 Aug 2018"

    ''' <summary>
    ''' Rebuilds the translated names kept in FI_Rights_Master_Oth_lan. The text in each row shows
    ''' the language behind each ID: 2 Arabic, 3 Chinese, 4 Gujarati, 5 Hindi, 6 Turkish and 7
    ''' Russian. It also writes Turkish and Russian sale-mode names and adds Russian to
    ''' FI_Language_Master. The method opens mOleDBCnn itself and disposes it at the end, so the
    ''' caller does not hand in an open connection.
    ''' </summary>
    Private Sub Insert_Language_Fi_right_master_ARABIC()
        ' SqlStr is rebuilt from scratch before each inline insert, and the same Error_Msg is
        ' handed to every call in turn. Nothing in this method reads Error_Msg between statements,
        ' so a statement that reports an error does not stop the ones after it unless the called
        ' routine raises an exception.
        Dim SqlStr As String = ""
        Dim Error_Msg As String = ""
        Dim dsSel As DataSet
        dsSel = New DataSet
        ' Every Arabic row built inline takes its language ID from here. Changing this value moves
        ' only those rows; the SubQuery calls further down pass 2 as a literal and would keep the
        ' old ID, splitting Arabic across two languages.
        Dim f_language_id As Integer = 2

        ' The connection string is set again on every run before Open, and the command is bound to
        ' this connection before the first statement goes out.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        ' OleDbConnection raises an exception when Open is called on a connection that is already
        ' open. It does the same when ConnectionString is changed while the connection is open. So
        ' the method needs mOleDBCnn closed on entry, and the assignment above and this Open both
        ' depend on that. The Close and Dispose at the very end put the connection back into a
        ' closed state after a run that reaches them.
        mOleDBCnn.Open()
        ' The command gets its connection here, ahead of every statement in the method, and is not
        ' bound again later. From this point until the disposal after the last Russian call, it
        ' stays pointed at the connection opened on the line above.
        mOleDBCommand.Connection = mOleDBCnn

        ' Holds 3, the same value written as a literal in the earlier Chinese rows. From right
        ' 9002 on, the Chinese rows take their ID from this variable instead, so changing it moves
        ' only those later rows. Joined with &, the Int16 becomes the text "3".
        Dim M_language_Target As Int16 = 3
        '1001 ini multilanguage
        SqlStr = "alter table FI_Rights_Master_Oth_lan add Right_name_ENGLISH varchar(100)"
        ' Adds the English column that the Arabic rows below fill. On a database that already has
        ' the column, as on a second run of this step, the ALTER fails; the step goes on because
        ' the result is not checked. The column is varchar(100), which holds the English names
        ' only while they stay in plain ASCII; every English name in this method is shorter than
        ' 50 characters.
        Call ExecuteSQL(SqlStr, Error_Msg)

        ' Empties the whole table, for every language, before anything is written, so the inserts
        ' below never meet rows left by an earlier run. Any row not re-inserted by this method is
        ' gone afterwards, including rows for languages this method does not write.
        SqlStr = " delete from FI_Rights_Master_Oth_lan "
        ' The same statement text serves both engines, so it needs no branch on
        ' M_MS_Access_Database. It runs after the ALTER. On a database where the ALTER added the
        ' column, the table is therefore already in its four-column shape when it is emptied, and
        ' every row written below goes into that shape.
        Call ExecuteSQL(SqlStr, Error_Msg)

        ' Each inline insert is assembled in three pieces: the column list, the language-specific
        ' values, then the closing part. For right 1001 on SQL Server the finished statement ends
        ' values(2,1001,N'…','Define Location Code').
        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        ' Access SQL has no N'' prefix, so its branch writes a plain literal. Every other engine
        ' gets N'…', the T-SQL form of a Unicode literal; without it SQL Server would convert the
        ' Arabic, Chinese, Gujarati and Hindi text to the database code page before storing it,
        ' and characters outside that code page would be lost.
        If M_MS_Access_Database = True Then
            ' Text is placed between single quotes exactly as written, so a translation that
            ' contains an apostrophe must have it doubled to keep the statement valid.
            SqlStr = SqlStr & f_language_id & ",1001,'رمز تحديد الموقع'"
        Else
            ' Neither branch closes the values list. The fourth value and the closing parenthesis
            ' come from the shared line after End If. If a branch closed the list early, the
            ' English literal would fall outside the parentheses and the statement would no longer
            ' parse on either engine.
            SqlStr = SqlStr & f_language_id & ",1001,N'رمز تحديد الموقع'"
        End If

        ' The English text is plain ASCII, so it needs no N prefix and is the same for both
        ' engines; appending it after the If keeps it written once.
        SqlStr = SqlStr & ",'Define Location Code')"
        ' From here on, the row inserts use ExecuteSQL_Current_Session; ExecuteSQL is used for the
        ' ALTER and the delete above, and again for the SQL Server delete and the language insert
        ' near the end.
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' The Chinese, Gujarati and Hindi rows for rights 1001 to 1017 name only three columns, so
        ' Right_name_ENGLISH gets no value from these statements; only the Arabic row of each
        ' right carries the English text.
        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        ' Three columns are named, so exactly three values may follow, and the closing parenthesis
        ' comes right after the branch with nothing in between. A fourth value added here without
        ' Right_name_ENGLISH in the column list would leave the column and value counts unequal,
        ' and the engine would reject the insert.
        If M_MS_Access_Database = True Then
            ' Language 3 is written as a literal here and in every Chinese row up to right 9001;
            ' M_language_Target takes over from 9002.
            SqlStr = SqlStr & "3,1001,'定义位置'"
        Else
            ' On SQL Server the finished text is insert into
            ' FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values(3,1001,N'…'), with
            ' the Chinese name between the quotes. On Access it is the same text without the N.
            SqlStr = SqlStr & "3,1001,N'定义位置'"
        End If
        ' For the three-column rows, this parenthesis is the only piece shared after the branch.
        ' Each branch therefore carries the whole third value, quotes included, and the two
        ' branches differ only by the N prefix.
        SqlStr = SqlStr & ")"
        ' Each row is sent as soon as it is built. The next assignment to SqlStr starts again from
        ' the header instead of appending, so no text from this statement carries into the next
        ' one, and a failed statement leaves nothing behind in SqlStr.
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' Language 4 is written as a literal in every Gujarati row, both in the inline statements
        ' and in the helper calls further down. The Chinese rows differ: from 9002 on they take
        ' their language ID from M_language_Target.
        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' Each right is written once per language: Arabic with English text, then Chinese,
            ' Gujarati and Hindi. Rights 1001 to 1017 all follow this four-row pattern inline.
            SqlStr = SqlStr & "4,1001,'ડીફાઈન લોકેશન કોડ'"
        Else
            SqlStr = SqlStr & "4,1001,N'ડીફાઈન લોકેશન કોડ'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' Language 5 marks the Hindi rows, always as a literal, here and in every later helper
        ' call for Hindi. With this statement, right 1001 has its fourth and last row in this
        ' block.
        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1001,'डिफाइन लोकेशन कोड'"
        Else
            SqlStr = SqlStr & "5,1001,N'डिफाइन लोकेशन कोड'"
        End If
        SqlStr = SqlStr & ")"
        ' The set for 1001 ends here. The set for 1002 opens again with the four-column header,
        ' because its first row is the Arabic one, which carries a value for Right_name_ENGLISH.
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' The right ID sits inside each string rather than in a variable, so moving a right to a
        ' new ID means changing the literal in all four statements of its set.
        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        ' From set to set, only three things change in the Arabic statement: the right ID, the
        ' text between the quotes, and the English literal appended after End If. The column list
        ' and f_language_id stay the same, so a structural change to the Arabic rows has to be
        ' repeated in every set by hand.
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1002,'بيانات  الشركة'"
        Else
            SqlStr = SqlStr & f_language_id & ",1002,N'بيانات  الشركة'"
        End If

        ' The English literal is the same on both engines. It is the only value in this statement
        ' that is not written twice across the two branches, so an edit to a right's English text
        ' touches just one line per row.
        SqlStr = SqlStr & ",'Commpany Information')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' On Access this reads insert into
            ' FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values(3,1002,'…'). That
            ' is the SQL Server form with the N removed; the language ID, right ID and text are
            ' the same in both.
            SqlStr = SqlStr & "3,1002,'公司信息'"
        Else
            SqlStr = SqlStr & "3,1002,N'公司信息'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' The spaces in the Gujarati name are ordinary data inside the quotes and are stored
            ' as written. Only a single quote would end the literal early, because nothing in this
            ' method escapes the text.
            SqlStr = SqlStr & "4,1002,'કંપની ઇન્ફોર્મેશન'"
        Else
            SqlStr = SqlStr & "4,1002,N'કંપની ઇન્ફોર્મેશન'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1002,'कम्पनी इन्फोर्मेशन'"
        Else
            SqlStr = SqlStr & "5,1002,N'कम्पनी इन्फोर्मेशन'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)


        ' The blank lines between sets mean nothing to the code. A set is recognised by the
        ' four-column Arabic header that opens it and by the right ID repeated in the three
        ' statements after it.
        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1003,'مستخدم رئيسى'"
        Else
            SqlStr = SqlStr & f_language_id & ",1003,N'مستخدم رئيسى'"
        End If

        ' For 1003 the SQL Server statement ends values(2,1003,N'…','User Master'). The Integer
        ' f_language_id is concatenated with & and so appears as the text 2.
        SqlStr = SqlStr & ",'User Master')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' The space between the Chinese words lies inside the quotes, so it is stored as part
            ' of the name. Any later search or comparison on Right_name for this row has to
            ' include it.
            SqlStr = SqlStr & "3,1003,'主 使用人'"
        Else
            SqlStr = SqlStr & "3,1003,N'主 使用人'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1003,'યુઝર માસ્ટર'"
        Else
            SqlStr = SqlStr & "4,1003,N'યુઝર માસ્ટર'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1003,'यूज़र मास्टर'"
        Else
            SqlStr = SqlStr & "5,1003,N'यूज़र मास्टर'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' The Arabic row for 1004 is built the same way. Its English value, 'User Right Master',
        ' is not the same string that the Turkish and Russian calls pass for 1004 later. Each row
        ' keeps the English text it was given, so Right_name_ENGLISH can differ between the
        ' language rows of one right.
        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1004,'حقوق مستخدم رئيسي'"
        Else
            SqlStr = SqlStr & f_language_id & ",1004,N'حقوق مستخدم رئيسي'"
        End If

        SqlStr = SqlStr & ",'User Right Master')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' A two-character name is handled like any longer one. The N and the quotes wrap it,
            ' and the statement simply grows by the characters between the quotes. No fixed width
            ' is assumed anywhere in the string building.
            SqlStr = SqlStr & "3,1004,'权限'"
        Else
            SqlStr = SqlStr & "3,1004,N'权限'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1004,'યુઝર રાઈટ્સ માસ્ટર'"
        Else
            SqlStr = SqlStr & "4,1004,N'યુઝર રાઈટ્સ માસ્ટર'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1004,'यूज़र राइट्स मास्टर'"
        Else
            SqlStr = SqlStr & "5,1004,N'यूज़र राइट्स मास्टर'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' The longer Arabic text for 1005 changes nothing in the build. The values list grows
            ' only by the characters between the quotes, and the right ID and language ID stay in
            ' their fixed positions before it.
            SqlStr = SqlStr & f_language_id & ",1005,'جدول المجموعة الرئيسي'"
        Else
            SqlStr = SqlStr & f_language_id & ",1005,N'جدول المجموعة الرئيسي'"
        End If

        SqlStr = SqlStr & ",'Table Group Master')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' The text '设置台子 ' ends with a space inside the quotes, so the stored name is one
            ' character longer than the visible text. The Chinese rows for 1011, 1023, 1024, 1025,
            ' 1026 and 9004 also end with a space inside their quotes.
            SqlStr = SqlStr & "3,1005,'设置台子 '"
        Else
            SqlStr = SqlStr & "3,1005,N'设置台子 '"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1005,'ટેબલ ગ્રુપ માસ્ટર'"
        Else
            SqlStr = SqlStr & "4,1005,N'ટેબલ ગ્રુપ માસ્ટર'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1005,'टेबल ग्रुप मास्टर'"
        Else
            SqlStr = SqlStr & "5,1005,N'टेबल ग्रुप मास्टर'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' 1006 follows the same four-row pattern. On Access its Arabic statement reads
            ' values(2,1006,'…','Table View'), and the three statements after it carry 1006 as
            ' their second value.
            SqlStr = SqlStr & f_language_id & ",1006,'عرض الجدول'"
        Else
            SqlStr = SqlStr & f_language_id & ",1006,N'عرض الجدول'"
        End If

        SqlStr = SqlStr & ",'Table View')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1006,'桌子预览'"
        Else
            SqlStr = SqlStr & "3,1006,N'桌子预览'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1006,'ટેબલ વ્યુ'"
        Else
            SqlStr = SqlStr & "4,1006,N'ટેબલ વ્યુ'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1006,'टेबल व्यू'"
        Else
            SqlStr = SqlStr & "5,1006,N'टेबल व्यू'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' On SQL Server each of the four statements for 1007 puts an N before its text,
            ' because every Else branch in this block adds it. On Access none of them do.
            SqlStr = SqlStr & f_language_id & ",1007,'معلومات المحطة'"
        Else
            SqlStr = SqlStr & f_language_id & ",1007,N'معلومات المحطة'"
        End If

        SqlStr = SqlStr & ",'Station Information')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' The space inside '站 信息' is stored with the name, in the same way as the other
            ' Chinese rows with inner spaces.
            SqlStr = SqlStr & "3,1007,'站 信息'"
        Else
            SqlStr = SqlStr & "3,1007,N'站 信息'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1007,'સ્ટેશન ઇન્ફોર્મેશન'"
        Else
            SqlStr = SqlStr & "4,1007,N'સ્ટેશન ઇન્ફોર્મેશન'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1007,'स्टेशन इन्फोर्मेशन'"
        Else
            SqlStr = SqlStr & "5,1007,N'स्टेशन इन्फोर्मेशन'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1008,'القائمة مجموعة رئيسى'"
        Else
            SqlStr = SqlStr & f_language_id & ",1008,N'القائمة مجموعة رئيسى'"
        End If

        SqlStr = SqlStr & ",'Menu Group Master')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' This Chinese name for 1008 is written again, unchanged, for right 9006 further down.
            ' In language 3 the two rows share Right_name, and only Right_ID tells them apart.
            SqlStr = SqlStr & "3,1008,'菜单 组 设置'"
        Else
            SqlStr = SqlStr & "3,1008,N'菜单 组 设置'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1008,'મેનુ ગ્રુપ માસ્ટર'"
        Else
            SqlStr = SqlStr & "4,1008,N'મેનુ ગ્રુપ માસ્ટર'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1008,'मेनू ग्रुप मास्टर'"
        Else
            SqlStr = SqlStr & "5,1008,N'मेनू ग्रुप मास्टर'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1009,'القائمة بند رئيسى'"
        Else
            SqlStr = SqlStr & f_language_id & ",1009,N'القائمة بند رئيسى'"
        End If

        SqlStr = SqlStr & ",'Menu Item Master')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1009,'菜单项目设置'"
        Else
            SqlStr = SqlStr & "3,1009,N'菜单项目设置'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1009,'મેનુ આઈટમ માસ્ટર'"
        Else
            SqlStr = SqlStr & "4,1009,N'મેનુ આઈટમ માસ્ટર'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1009,'मेनू आइटम मास्टर'"
        Else
            SqlStr = SqlStr & "5,1009,N'मेनू आइटम मास्टर'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' Right 1010 starts the print-design rights. The Turkish and Russian calls later pass
            ' its English text, 'Invoice Printing Design', in the same form.
            SqlStr = SqlStr & f_language_id & ",1010,'فاتورة تصميم الطباعة'"
        Else
            SqlStr = SqlStr & f_language_id & ",1010,N'فاتورة تصميم الطباعة'"
        End If

        SqlStr = SqlStr & ",'Invoice Printing Design')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1010,'发票打印设计'"
        Else
            SqlStr = SqlStr & "3,1010,N'发票打印设计'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1010,'ઇન્વોઇસ પ્રિન્ટિંગ ડીઝાઇન'"
        Else
            SqlStr = SqlStr & "4,1010,N'ઇન્વોઇસ પ્રિન્ટિંગ ડીઝાઇન'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1010,'इन्वोइस प्रिंटिंग डिज़ाइन'"
        Else
            SqlStr = SqlStr & "5,1010,N'इन्वोइस प्रिंटिंग डिज़ाइन'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' The Latin letters KOT sit inside the Arabic literal. The N prefix applies to the
            ' whole literal, so a mix of scripts in one value needs nothing extra in either
            ' branch.
            SqlStr = SqlStr & f_language_id & ",1011,'KOT تصميم الطباعة'"
        Else
            SqlStr = SqlStr & f_language_id & ",1011,N'KOT تصميم الطباعة'"
        End If

        SqlStr = SqlStr & ",'KOT Printing Design')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1011,'厨房 打印设计 '"
        Else
            SqlStr = SqlStr & "3,1011,N'厨房 打印设计 '"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' The periods inside the Gujarati text need no escaping. Inside a single-quoted SQL
            ' literal only another single quote has a special meaning.
            SqlStr = SqlStr & "4,1011,'કે.ઓ.ટી. પ્રિન્ટિંગ ડીઝાઇન'"
        Else
            SqlStr = SqlStr & "4,1011,N'કે.ઓ.ટી. પ્રિન્ટિંગ ડીઝાઇન'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1011,'के.ओ.टी.प्रिंटिंग डिज़ाइन'"
        Else
            SqlStr = SqlStr & "5,1011,N'के.ओ.टी.प्रिंटिंग डिज़ाइन'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)



        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1012,'قاعدة بيانات فارغة'"
        Else
            SqlStr = SqlStr & f_language_id & ",1012,N'قاعدة بيانات فارغة'"
        End If

        SqlStr = SqlStr & ",'Blank Database')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1012,'取消所有交易 和指令'"
        Else
            SqlStr = SqlStr & "3,1012,N'取消所有交易 和指令'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1012,'ડિલીટ ઓલ ટ્રાન્ઝેક્શન એન્ડ માસ્ટર'"
        Else
            SqlStr = SqlStr & "4,1012,N'ડિલીટ ઓલ ટ્રાન્ઝેક્શન એન્ડ માસ્ટર'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1012,'डिलीट ओल ट्रांजेक्शन एन्ड मास्टर'"
        Else
            SqlStr = SqlStr & "5,1012,N'डिलीट ओल ट्रांजेक्शन एन्ड मास्टर'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' 1013 is built like 1012. On SQL Server its Arabic statement ends
            ' values(2,1013,N'…','Delete Transactions'), and the Turkish and Russian calls later
            ' pass the same English text.
            SqlStr = SqlStr & f_language_id & ",1013,'حذف المعاملات'"
        Else
            SqlStr = SqlStr & f_language_id & ",1013,N'حذف المعاملات'"
        End If

        SqlStr = SqlStr & ",'Delete Transactions')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1013,'取消交易'"
        Else
            SqlStr = SqlStr & "3,1013,N'取消交易'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1013,'ડિલીટ ટ્રાન્ઝેક્શન'"
        Else
            SqlStr = SqlStr & "4,1013,N'ડિલીટ ટ્રાન્ઝેક્શન'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1013,'डिलीट ट्रांजेक्शन'"
        Else
            SqlStr = SqlStr & "5,1013,N'डिलीट ट्रांजेक्शन'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1014,'استلام تصميم الطباعة'"
        Else
            SqlStr = SqlStr & f_language_id & ",1014,N'استلام تصميم الطباعة'"
        End If

        SqlStr = SqlStr & ",'Receipt Printing Design')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1014,'收据打印设计'"
        Else
            SqlStr = SqlStr & "3,1014,N'收据打印设计'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1014,'રીસીપ્ટ પ્રિન્ટીંગ ડીઝાઇન'"
        Else
            SqlStr = SqlStr & "4,1014,N'રીસીપ્ટ પ્રિન્ટીંગ ડીઝાઇન'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1014,'रिसिप्ट प्रिंटिंग डिज़ाइन'"
        Else
            SqlStr = SqlStr & "5,1014,N'रिसिप्ट प्रिंटिंग डिज़ाइन'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' On Access the Arabic statement for 1015 reads values(2,1015,'…','Driver Master').
            ' The Turkish and Russian calls pass the same English text for 1015 further down.
            SqlStr = SqlStr & f_language_id & ",1015,'مفك رئيسي'"
        Else
            SqlStr = SqlStr & f_language_id & ",1015,N'مفك رئيسي'"
        End If

        SqlStr = SqlStr & ",'Driver Master')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1015,'司机 指示'"
        Else
            SqlStr = SqlStr & "3,1015,N'司机 指示'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1015,'ડ્રાઈવર માસ્ટર'"
        Else
            SqlStr = SqlStr & "4,1015,N'ડ્રાઈવર માસ્ટર'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1015,'ड्राइवर मास्टर'"
        Else
            SqlStr = SqlStr & "5,1015,N'ड्राइवर मास्टर'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1016,'ملخص بيع'"
        Else
            SqlStr = SqlStr & f_language_id & ",1016,N'ملخص بيع'"
        End If

        SqlStr = SqlStr & ",'Sale Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' This Chinese name for 1016 is written again, unchanged, for right 9008 further down.
            ' In language 3 the two rows hold the same Right_name under different Right_ID values.
            SqlStr = SqlStr & "3,1016,'销售总额'"
        Else
            SqlStr = SqlStr & "3,1016,N'销售总额'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1016,'સેલ સમરી'"
        Else
            SqlStr = SqlStr & "4,1016,N'સેલ સમરી'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1016,'सेल समरी'"
        Else
            SqlStr = SqlStr & "5,1016,N'सेल समरी'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1017,'ملخص البند الكمية'"
        Else
            SqlStr = SqlStr & f_language_id & ",1017,N'ملخص البند الكمية'"
        End If

        SqlStr = SqlStr & ",'Item Qty Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1017,'项目数量总额'"
        Else
            SqlStr = SqlStr & "3,1017,N'项目数量总额'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "4,1017,'આઈટમ કોન્ટીટી સમરી'"
        Else
            SqlStr = SqlStr & "4,1017,N'આઈટમ કોન્ટીટી સમરી'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "5,1017,'आइटम कोंटीटी समरी'"
        Else
            SqlStr = SqlStr & "5,1017,N'आइटम कोंटीटी समरी'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' 1018 is the first right where the inline and helper forms meet. On SQL Server this
            ' Arabic statement reads values(2,1018,N'…','Item Value Summary'), while the Gujarati
            ' and Hindi rows for 1018 come from the helper calls below.
            SqlStr = SqlStr & f_language_id & ",1018,'ملخص قيمة البند'"
        Else
            SqlStr = SqlStr & f_language_id & ",1018,N'ملخص قيمة البند'"
        End If

        SqlStr = SqlStr & ",'Item Value Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1018,'物品总价'"
        Else
            SqlStr = SqlStr & "3,1018,N'物品总价'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' From right 1018 on, the Gujarati and Hindi rows go through SubQuery_Multi_Language,
        ' which takes language ID, right ID and text; the Arabic and Chinese rows for 1018 to 1027
        ' are still built inline.
        Call SubQuery_Multi_Language(4, 1018, "આઈટમ વેલ્યુ સમરી")
        Call SubQuery_Multi_Language(5, 1018, "आइटम वेल्यु समरी")


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1019,'الملخص اليومي النقدية'"
        Else
            SqlStr = SqlStr & f_language_id & ",1019,N'الملخص اليومي النقدية'"
        End If

        SqlStr = SqlStr & ",'Day Cash Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1019,'每日现金'"
        Else
            SqlStr = SqlStr & "3,1019,N'每日现金'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' 1019 repeats the mixed pattern of 1018. Arabic and Chinese are built inline through
        ' SqlStr and branch on M_MS_Access_Database, then two helper calls follow that pass no
        ' database flag at all.
        Call SubQuery_Multi_Language(4, 1019, "ડે કેશ સમરી")
        Call SubQuery_Multi_Language(5, 1019, "डे केश समरी")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' The Arabic text written for 1020 is passed again for right 90004 through
            ' SubQuery_Multi_Language_02. Both carry the English text 'Mode Summary'.
            SqlStr = SqlStr & f_language_id & ",1020,'ملخص الوضع'"
        Else
            SqlStr = SqlStr & f_language_id & ",1020,N'ملخص الوضع'"
        End If

        SqlStr = SqlStr & ",'Mode Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1020,'模式'"
        Else
            SqlStr = SqlStr & "3,1020,N'模式'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 1020, "મોડ સમરી")
        Call SubQuery_Multi_Language(5, 1020, "मोड़ समरी")


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1021,'مقدم الخدمة الرئيسي'"
        Else
            SqlStr = SqlStr & f_language_id & ",1021,N'مقدم الخدمة الرئيسي'"
        End If

        SqlStr = SqlStr & ",'Service Provider Master')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1021,'服务商指令'"
        Else
            SqlStr = SqlStr & "3,1021,N'服务商指令'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 1021, "સર્વિસ પ્રોવાઇડર માસ્ટર")
        Call SubQuery_Multi_Language(5, 1021, "सर्विस प्रोवाइडर मास्टर")


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' The Arabic text for 1022 contains two spaces in a row. The literal keeps both, since
            ' spaces inside the quotes are data and do not affect how the statement parses.
            SqlStr = SqlStr & f_language_id & ",1022,'بيان فاتورة  قيد الانتظار'"
        Else
            SqlStr = SqlStr & f_language_id & ",1022,N'بيان فاتورة  قيد الانتظار'"
        End If

        SqlStr = SqlStr & ",'Pending Bill Statement')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1022,'冻结发票 清单'"
        Else
            SqlStr = SqlStr & "3,1022,N'冻结发票 清单'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 1022, "પેન્ડીંગ બીલ સ્ટેટમેન્ટ")
        Call SubQuery_Multi_Language(5, 1022, "पेंडिंग बिल स्टेटमेंट")


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1023,'ملخص مقدم الخدمة'"
        Else
            SqlStr = SqlStr & f_language_id & ",1023,N'ملخص مقدم الخدمة'"
        End If

        SqlStr = SqlStr & ",'Service Provider Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1023,'服务商 '"
        Else
            SqlStr = SqlStr & "3,1023,N'服务商 '"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 1023, "સર્વિસ પ્રોવાઇડર સમરી")
        Call SubQuery_Multi_Language(5, 1023, "सर्विस प्रोवाइडर समरी")


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1024,'ملخص العضو الحكيم'"
        Else
            SqlStr = SqlStr & f_language_id & ",1024,N'ملخص العضو الحكيم'"
        End If

        SqlStr = SqlStr & ",'User Wise Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1024,'使用者 '"
        Else
            SqlStr = SqlStr & "3,1024,N'使用者 '"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' At this call site, and at every other helper call, the only values given are a language,
        ' a right and a text. Nothing here tells the helper which engine is in use.
        Call SubQuery_Multi_Language(4, 1024, "યુઝર વાઈઝ સમરી")
        Call SubQuery_Multi_Language(5, 1024, "यूज़र वाईज समरी")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1025,'مخلص فئة البند'"
        Else
            SqlStr = SqlStr & f_language_id & ",1025,N'مخلص فئة البند'"
        End If

        SqlStr = SqlStr & ",'Item Category Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1025,'项目 类型 '"
        Else
            SqlStr = SqlStr & "3,1025,N'项目 类型 '"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 1025, "આઈટમ કેટેગરી સમરી")
        Call SubQuery_Multi_Language(5, 1025, "आइटम केटेगरी समरी")


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1026,'إعادة طبع الفاتورة تم تسويتها'"
        Else
            SqlStr = SqlStr & f_language_id & ",1026,N'إعادة طبع الفاتورة تم تسويتها'"
        End If

        SqlStr = SqlStr & ",'Reprint Settled Invoice')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1026,'重新处理的 发票 '"
        Else
            SqlStr = SqlStr & "3,1026,N'重新处理的 发票 '"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 1026, "રીપ્રિન્ટ સેટલેડ ઇન્વોઇસ")
        Call SubQuery_Multi_Language(5, 1026, "रिप्रिंट सेटलेड इन्वोइस")


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",1027,'مقدم الخدمة الرئيسية'"
        Else
            SqlStr = SqlStr & f_language_id & ",1027,N'مقدم الخدمة الرئيسية'"
        End If

        ' Rights 1021 and 1027 are stored with the same English text, 'Service Provider Master',
        ' so the English column alone does not identify a right; rows are told apart by Right_ID.
        SqlStr = SqlStr & ",'Service Provider Master')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,1027,'服务提供者指令'"
        Else
            SqlStr = SqlStr & "3,1027,N'服务提供者指令'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' These are the same Gujarati and Hindi strings passed for 1021. In languages 4 and 5 the
        ' two rights therefore show identical names, and only Right_ID separates them.
        Call SubQuery_Multi_Language(4, 1027, "સર્વિસ પ્રોવાઇડર માસ્ટર")
        Call SubQuery_Multi_Language(5, 1027, "सर्विस प्रोवाइडर मास्टर")


        ' Rights 1029 to 1041 get rows only for languages 2, 4 and 5 here, all through the helper.
        ' No Chinese row is written for them, and the Arabic rows are given no English text
        ' because this helper takes none. Right 1028 is written for no language in this method.
        Call SubQuery_Multi_Language(2, 1029, "حدد الطبخول لأحد العنا صر")
        ' Gujarati and Hindi for 1029 to 1041 use the same helper as for 1018 to 1027, with IDs 4
        ' and 5. Within each set, the Arabic call differs from the other two only by its first
        ' argument.
        Call SubQuery_Multi_Language(4, 1029, "ડીફાઈન કિચન ફોર અન આઈટમ")
        ' The Hindi text for 1029 ends with a space inside the VB string, and it is passed to the
        ' helper exactly as written, space included.
        Call SubQuery_Multi_Language(5, 1029, "डिफाइनकिचन फॉर अन आयटम ")

        Call SubQuery_Multi_Language(2, 1030, "تكوين نقاط البيع")
        Call SubQuery_Multi_Language(4, 1030, "પી.ઓ.એસ. કન્ફીગરેશન")
        Call SubQuery_Multi_Language(5, 1030, "पि.ओ.एस.कंफीगरेशन")

        ' The Arabic text for 1031 is much longer than its Gujarati and Hindi texts. No length
        ' check is made here before the call, so any limit on the stored name applies to the value
        ' as passed.
        Call SubQuery_Multi_Language(2, 1031, "تسجيل الدخول / درج القود /مجموعة اعلدة الطباعة تاريخ الفا تورة")
        Call SubQuery_Multi_Language(4, 1031, "રિપોર્ટ લોગીન")
        Call SubQuery_Multi_Language(5, 1031, "रिपोर्ट लोगिन")

        ' The blank line between the Arabic and Gujarati calls for 1032 does not split the set.
        ' All three calls carry right ID 1032, and each stands alone, so their order does not
        ' matter.
        Call SubQuery_Multi_Language(2, 1032, "حذفالسطر (بعد طباعة KOT)")

        Call SubQuery_Multi_Language(4, 1032, "ડીલીટ લાઈન (આફટર કે.ઓ.ટી. પ્રિન્ટ)")
        Call SubQuery_Multi_Language(5, 1032, "डिलीट लाईन (आफ्टर के.ओ.टी प्रिंट)")

        ' Latin KOT inside the Arabic and Gujarati strings needs nothing special at the call site,
        ' because each text reaches the helper as one string.
        Call SubQuery_Multi_Language(2, 1033, "فاتورة باطلة ( بعد طباعة بطا قة KOT)")
        Call SubQuery_Multi_Language(4, 1033, "વોઈડ બીલ (આફ્ટર કે.ઓ.ટી.પ્રિન્ટ)")
        Call SubQuery_Multi_Language(5, 1033, "वोइड बिल(आफ्टर के.ओ.टी.प्रिंट)")


        ' 1034 gets three rows here, for languages 2, 4 and 5. Its English text appears only
        ' later, in the Turkish and Russian calls.
        Call SubQuery_Multi_Language(2, 1034, "من تا لي")
        Call SubQuery_Multi_Language(4, 1034, "ટેલી માંથી")
        Call SubQuery_Multi_Language(5, 1034, "फ्रॉम टेली")


        Call SubQuery_Multi_Language(2, 1035, "قتل امين الصندوق تسجيل الدخول")
        Call SubQuery_Multi_Language(4, 1035, "કીલ કેશિયર લોગીન")
        Call SubQuery_Multi_Language(5, 1035, "किल केशियर लोगिन")

        Call SubQuery_Multi_Language(2, 1036, "تفاصيل الا ستهلاك")
        Call SubQuery_Multi_Language(4, 1036, "કન્ઝમ્પ્સન ડીટેલ્સ")
        Call SubQuery_Multi_Language(5, 1036, "कन्ज़म्प्सन डिटेल्स")

        ' The slashes and parentheses in the Gujarati and Hindi texts for 1037 need no escaping in
        ' a VB string literal. Only a double quote would.
        Call SubQuery_Multi_Language(2, 1037, "ارجا ع العنصر قبل الحفظ")
        Call SubQuery_Multi_Language(4, 1037, "ડીલીટ/વોઈડ/ કેન્સલ બીલ (બીફોર સેવ)")
        Call SubQuery_Multi_Language(5, 1037, "डिलीट/वोइड/केन्सल बिल/बिफोर सेव")

        Call SubQuery_Multi_Language(2, 1038, "تسجيل الدخول /الخروج")
        Call SubQuery_Multi_Language(4, 1038, "ચેક ઇન / આઉટ લોગ્સ")
        Call SubQuery_Multi_Language(5, 1038, "चेक इन / आउट लॉग्स")

        Call SubQuery_Multi_Language(2, 1039, "تقرير الدفع / الاستلام")
        Call SubQuery_Multi_Language(4, 1039, "પેમેન્ટ/રીસીપ્ટ રીપોર્ટ")
        Call SubQuery_Multi_Language(5, 1039, "पेमेंट/रिसिप्ट रिपोर्ट्स")


        Call SubQuery_Multi_Language(2, 1040, "اصدار قسيمة شهرية")
        Call SubQuery_Multi_Language(4, 1040, "ઇસ્યુ મંથલી કુપન")
        Call SubQuery_Multi_Language(5, 1040, "इस्सू मंथली कूपन")


        Call SubQuery_Multi_Language(2, 1041, "طباعة مكررة في")
        Call SubQuery_Multi_Language(4, 1041, "કે.ઓ.ટી.ડુપ્લીકેટ પ્રિન્ટીંગ")
        Call SubQuery_Multi_Language(5, 1041, "के.ओ.टी.डुप्लीकेट प्रिंटिंग")

        ' Rights 1042 to 1063 get only an Arabic row at this point; their Turkish and Russian rows
        ' come later through SubQuery_Multi_Language_02.
        Call SubQuery_Multi_Language(2, 1042, "ماخص السائق الحكيم")

        ' Like 1031, the Arabic text for 1043 is long and includes Latin KOT. The English text for
        ' this right, 'Void Item (After KOT Print Allowed Time)', is passed only by the Turkish
        ' and Russian calls later.
        Call SubQuery_Multi_Language(2, 1043, "عنصر باطل (بعد الوقت السموح به الطبا عة KOT)")

        ' The English text for 1044, 'Card Master', is supplied only later, by the Turkish and
        ' Russian calls for the same ID.
        Call SubQuery_Multi_Language(2, 1044, "ماستر كارد")


        Call SubQuery_Multi_Language(2, 1045, "تقرير القسيمة الشهرية الحكيم")


        ' The English text for 1046 is passed later as 'Table Transfer', in both the Turkish and
        ' Russian lists.
        Call SubQuery_Multi_Language(2, 1046, "جدول نقل")


        Call SubQuery_Multi_Language(2, 1047, "ماجستير الورد")

        Call SubQuery_Multi_Language(2, 1048, "اعادة معالجة فاتورة الكتب الخافي")

        Call SubQuery_Multi_Language(2, 1049, "تصدير البيع الى")

        Call SubQuery_Multi_Language(2, 1050, "تاريخ الرسائل القصيرة")

        ' 1051 gets only this Arabic row in the first part of the method. Its English text,
        ' 'Purchase', comes with the Turkish and Russian calls.
        Call SubQuery_Multi_Language(2, 1051, "شراء")

        Call SubQuery_Multi_Language(2, 1052, "ماجستير الورد (الجرد)")

        Call SubQuery_Multi_Language(2, 1053, "الماه البطلة / الفاتورة (بعد طباعة الفاتورة)")

        Call SubQuery_Multi_Language(2, 1054, "افتح درج الكاشير")

        Call SubQuery_Multi_Language(2, 1055, "ماجستير الجموعة (الواد الخام)")

        Call SubQuery_Multi_Language(2, 1056, "البند الرئيسي (الواد الخام)")

        Call SubQuery_Multi_Language(2, 1057, "عودة شراء")

        Call SubQuery_Multi_Language(2, 1058, "موقع الواد الخام")

        Call SubQuery_Multi_Language(2, 1059, "سيد موقع الطعم(على الخادم)")

        Call SubQuery_Multi_Language(2, 1060, "ذر حذف/ الفاء / الفاء / خروج (قبل الحفظ)")

        Call SubQuery_Multi_Language(2, 1061, "اعادة طبع مشروع قانون غينر مستقر")

        Call SubQuery_Multi_Language(2, 1062, "ارسال رسائل نصية مجمعة")

        ' 1063 closes the Arabic run from 1042. None of the rights from 1042 to 1063 gets a row
        ' for language 3, 4 or 5 anywhere in this method.
        Call SubQuery_Multi_Language(2, 1063, "سيد العميل")

        ' Arabic rows for 9010, 9011, 9012 and 9014 are written here, ahead of 9000 to 9009; the
        ' Gujarati and Hindi rows for 9010 to 9012 follow after 9009.
        Call SubQuery_Multi_Language(2, 9010, "تقارير")

        ' The English text for 9011, 'Import Masters', is supplied only by the Turkish and Russian
        ' calls further down.
        Call SubQuery_Multi_Language(2, 9011, "استيراد الجستير")

        ' The Arabic text for 9012 ends with a space inside the VB string, and it is passed as
        ' written. Its English text, 'Consumption Reports', comes later with the Turkish and
        ' Russian rows.
        Call SubQuery_Multi_Language(2, 9012, "تقارير الاستهلاك ")

        ' Besides this Arabic row, 9014 gets rows in this method only for languages 6 and 7, both
        ' through SubQuery_Multi_Language_02.
        Call SubQuery_Multi_Language(2, 9014, "سجل السائل القصيرة /الرسائل الجماعية")

        ' The menu rights 9000 to 9009 and 9013 go back to the inline form for the Arabic row
        ' because that row also carries English text, which SubQuery_Multi_Language cannot take.
        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' With f_language_id at 2, the SQL Server text for this row ends
            ' values(2,9000,N'…','File'). The Access form is the same without the N.
            SqlStr = SqlStr & f_language_id & ",9000,'ملف'"
        Else
            SqlStr = SqlStr & f_language_id & ",9000,N'ملف'"
        End If

        SqlStr = SqlStr & ",'File')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,9000,'文档'"
        Else
            SqlStr = SqlStr & "3,9000,N'文档'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' From here the Gujarati and Hindi rows for every remaining right go through the helper.
        Call SubQuery_Multi_Language(4, 9000, "ફાઈલ")
        Call SubQuery_Multi_Language(5, 9000, "फ़ाइल्")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",9001,'تحديث قاعدة البيانات'"
        Else
            SqlStr = SqlStr & f_language_id & ",9001,N'تحديث قاعدة البيانات'"
        End If

        ' This English text is the same one stored for right 1012; only Right_ID tells the two
        ' rows apart.
        SqlStr = SqlStr & ",'Blank Database')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & "3,9001,'跟新数据'"
        Else
            SqlStr = SqlStr & "3,9001,N'跟新数据'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 9001, "અપડેટ ડેટાબેઝ")
        Call SubQuery_Multi_Language(5, 9001, "अपडेट डेटाबेझ")


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",9002,'خروج'"
        Else
            SqlStr = SqlStr & f_language_id & ",9002,N'خروج'"
        End If

        ' 'Exit' is also the English text of right 10011.
        SqlStr = SqlStr & ",'Exit')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' Its value 3 matches the literal used by the Chinese rows above, so every Chinese row
            ' still lands under one language ID. On SQL Server this statement ends
            ' values(3,9002,N'…').
            SqlStr = SqlStr & M_language_Target & ",9002,'推出系统'"
        Else
            ' The Int16 is concatenated the same way on both branches, so the only difference
            ' between them is the N before the opening quote.
            SqlStr = SqlStr & M_language_Target & ",9002,N'推出系统'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 9002, "બહાર")
        Call SubQuery_Multi_Language(5, 9002, "बाहर")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",9003,'الاجهزة'"
        Else
            SqlStr = SqlStr & f_language_id & ",9003,N'الاجهزة'"
        End If

        SqlStr = SqlStr & ",'Setups')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' For 9003 the Gujarati and Hindi rows are written before the Chinese one; each insert
        ' stands alone, so the order does not change the stored rows.
        Call SubQuery_Multi_Language(4, 9003, "સેટઅપ્સ")
        Call SubQuery_Multi_Language(5, 9003, "सेटअप्स")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",9003,'设置'"
        Else
            SqlStr = SqlStr & M_language_Target & ",9003,N'设置'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",9004,'مستخدم رئيسية'"
        Else
            SqlStr = SqlStr & f_language_id & ",9004,N'مستخدم رئيسية'"
        End If

        ' 'User Master' is also the English text of right 1003.
        SqlStr = SqlStr & ",'User Master')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' '使用者 ' is the same Chinese text, trailing space included, that was written for right
            ' 1024. In language 3 the two rights share the name.
            SqlStr = SqlStr & M_language_Target & ",9004,'使用者 '"
        Else
            SqlStr = SqlStr & M_language_Target & ",9004,N'使用者 '"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 9004, "યુઝર માસ્ટર")
        Call SubQuery_Multi_Language(5, 9004, "यूज़र मास्टर")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",9005,'الجداول'"
        Else
            SqlStr = SqlStr & f_language_id & ",9005,N'الجداول'"
        End If

        SqlStr = SqlStr & ",'Tables')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",9005,'桌子'"
        Else
            SqlStr = SqlStr & M_language_Target & ",9005,N'桌子'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 9005, "ટેબલ્સ")
        Call SubQuery_Multi_Language(5, 9005, "टेबल्स")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",9006,'القائمة الرئيسية'"
        Else
            SqlStr = SqlStr & f_language_id & ",9006,N'القائمة الرئيسية'"
        End If

        SqlStr = SqlStr & ",'Menu Master')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' This is the same Chinese text written for right 1008. Only Right_ID keeps the two
            ' language-3 rows apart.
            SqlStr = SqlStr & M_language_Target & ",9006,'菜单 组 设置'"
        Else
            SqlStr = SqlStr & M_language_Target & ",9006,N'菜单 组 设置'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 9006, "મેનુ માસ્ટર")
        Call SubQuery_Multi_Language(5, 9006, "मेनू मास्टर")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",9007,'تقارير'"
        Else
            SqlStr = SqlStr & f_language_id & ",9007,N'تقارير'"
        End If

        SqlStr = SqlStr & ",'Reports')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",9007,'报告'"
        Else
            SqlStr = SqlStr & M_language_Target & ",9007,N'报告'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 9007, "રીપોર્ટસ")
        Call SubQuery_Multi_Language(5, 9007, "रिपोर्ट्स")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",9008,'مبيعات'"
        Else
            SqlStr = SqlStr & f_language_id & ",9008,N'مبيعات'"
        End If

        SqlStr = SqlStr & ",'Sales')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            ' This is the same Chinese text written for right 1016, so in language 3 the two
            ' rights share a name.
            SqlStr = SqlStr & M_language_Target & ",9008,'销售总额'"
        Else
            SqlStr = SqlStr & M_language_Target & ",9008,N'销售总额'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 9008, "સેલ્સ")
        Call SubQuery_Multi_Language(5, 9008, "सेल्स")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' The Arabic text for 9009 ends with a space inside the quotes on both branches, so
            ' the stored name keeps it on either engine.
            SqlStr = SqlStr & f_language_id & ",9009,'نبذة عن النظام '"
        Else
            SqlStr = SqlStr & f_language_id & ",9009,N'نبذة عن النظام '"
        End If

        SqlStr = SqlStr & ",'About System')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",9009,'关于系统'"
        Else
            SqlStr = SqlStr & M_language_Target & ",9009,N'关于系统'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' The Gujarati text for 9009 also ends with a space, passed unchanged to the helper. The
        ' Hindi text on the next line does not.
        Call SubQuery_Multi_Language(4, 9009, "સીસ્ટમ વિશે ")
        Call SubQuery_Multi_Language(5, 9009, "सिस्टम की जानकारी")

        ' No Chinese row is written for 9010 to 9012 or for 9014.
        Call SubQuery_Multi_Language(4, 9010, "સીસ્ટમ વિશે")
        Call SubQuery_Multi_Language(5, 9010, "एम.आई.एस.रिपोर्ट")

        Call SubQuery_Multi_Language(4, 9011, "ઈમ્પોર્ટ માસ્ટર્સ")
        Call SubQuery_Multi_Language(5, 9011, "इम्पोर्ट मास्टर्स")

        Call SubQuery_Multi_Language(4, 9012, "કન્ઝમ્પ્સન રીપોર્ટ")
        Call SubQuery_Multi_Language(5, 9012, "कन्ज़म्सन रिपोर्ट")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",9013,'المعاملات '"
        Else
            SqlStr = SqlStr & f_language_id & ",9013,N'المعاملات'"
        End If

        ' 'Transactions' is also the English text passed later for Arabic right 10055, together
        ' with the same Arabic word, so two Arabic rows share both texts under different Right_ID
        ' values.
        SqlStr = SqlStr & ",'Transactions')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",9013,'交易'"
        Else
            SqlStr = SqlStr & M_language_Target & ",9013,N'交易'"
        End If
        SqlStr = SqlStr & ")"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 9013, "ટ્રાન્ઝેક્શન")
        Call SubQuery_Multi_Language(5, 9013, "ट्रांज़ेक्सन")

        ' Only SQL Server runs this delete. It removes no row written by this method, since every
        ' Right_ID inserted so far is at most 9014 and the rows above 10000 are written only after
        ' it. The test is strictly greater, so a row with Right_ID 10000 would stay.
        If M_MS_Sql_Database = True Then
            SqlStr = "delete  from FI_Rights_Master_Oth_lan where right_id > 10000 "
            Call ExecuteSQL(SqlStr, Error_Msg)
        End If

        ' With f_language_id at 2, the Access form of this statement reads
        ' values(2,10001,'…','Sales Summary'). The Chinese statement that follows repeats that
        ' English text.
        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10001,'ملخص المبيعات'"
        Else
            SqlStr = SqlStr & f_language_id & ",10001,N'ملخص المبيعات'"
        End If

        SqlStr = SqlStr & ",'Sales Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' From right 10001 on, the Chinese row also names Right_name_ENGLISH and repeats the
        ' English text of the Arabic row, so both languages carry it.
        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' On Access this statement ends values(3,10001,'…','Sales Summary').
            SqlStr = SqlStr & M_language_Target & ",10001,'销售摘要'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10001,N'销售摘要'"
        End If
        ' The English literal is written separately in the Arabic and the Chinese statement and is
        ' not shared through a variable. Changing the English text of any right from 10001 to
        ' 10027 means editing it in both statements.
        SqlStr = SqlStr & ",'Sales Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10001, "સેલ્સ સમરી")
        Call SubQuery_Multi_Language(5, 10001, "सेल्स समरी")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10002,'بيان الفواتير'"
        Else
            SqlStr = SqlStr & f_language_id & ",10002,N'بيان الفواتير'"
        End If

        SqlStr = SqlStr & ",'Bill Statement')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10002,'比尔声明'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10002,N'比尔声明'"
        End If
        SqlStr = SqlStr & ",'Bill Statement')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10002, "બીલ સ્ટેટમેન્ટસ")
        Call SubQuery_Multi_Language(5, 10002, "बिल स्टेटमेन्ट्स")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10003,'ملخص الساعات'"
        Else
            SqlStr = SqlStr & f_language_id & ",10003,N'ملخص الساعات'"
        End If

        SqlStr = SqlStr & ",'Hour Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10003,'小时摘要'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10003,N'小时摘要'"
        End If
        SqlStr = SqlStr & ",'Hour Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10003, "કલાક પ્રમાણે હિસાબ")
        Call SubQuery_Multi_Language(5, 10003, "घंटे के हिसाबसे")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10004,'بيانات الطلبات'"
        Else
            SqlStr = SqlStr & f_language_id & ",10004,N'بيانات الطلبات'"
        End If

        SqlStr = SqlStr & ",'KOT Printing Detail')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' The Latin KOT inside this Chinese literal is covered by the same N prefix as the
            ' Chinese characters around it.
            SqlStr = SqlStr & M_language_Target & ",10004,'KOT打印详细信息'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10004,N'KOT打印详细信息'"
        End If
        SqlStr = SqlStr & ",'KOT Printing Detail')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10004, "કે.ઓ.ટી. પ્રિન્ટીંગ ડીટેલ્સ")
        Call SubQuery_Multi_Language(5, 10004, "के.ओ.टी. प्रिंटिंग डिटेल्स")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10005,'ملخص المبيعات(بلدية دبي)'"
        Else
            SqlStr = SqlStr & f_language_id & ",10005,N'ملخص المبيعات(بلدية دبي)'"
        End If

        SqlStr = SqlStr & ",'Dubai Municipalitiy')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10005,'迪拜市报告'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10005,N'迪拜市报告'"
        End If
        SqlStr = SqlStr & ",'Dubai Municipalitiy')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10005, "દુબઈ મ્યુનિસિપલીટી")
        Call SubQuery_Multi_Language(5, 10005, "दुबई म्युनिसिपलिटी")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10006,'بيان الفواتير مع البضاعة'"
        Else
            SqlStr = SqlStr & f_language_id & ",10006,N'بيان الفواتير مع البضاعة'"
        End If

        SqlStr = SqlStr & ",'Bill Statement With Item')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10006,'带项目的帐单语句'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10006,N'带项目的帐单语句'"
        End If
        SqlStr = SqlStr & ",'Bill Statement With Item')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10006, "બીલ સ્ટેટમેન્ટસ વિથ આઈટમ")
        Call SubQuery_Multi_Language(5, 10006, "बिल स्टेटमेंट्स विथ आइटम")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10007,'بيانات البضاعة'"
        Else
            SqlStr = SqlStr & f_language_id & ",10007,N'بيانات البضاعة'"
        End If

        SqlStr = SqlStr & ",'Item Payment Report')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10007,'项目付款报告'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10007,N'项目付款报告'"
        End If
        SqlStr = SqlStr & ",'Item Payment Report')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10007, "આઈટમ પેમેન્ટ રીપોર્ટ")
        Call SubQuery_Multi_Language(5, 10007, "आइटम पेमेंट रिपोर्ट")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10008,'فؤاتيرالخصومات'"
        Else
            SqlStr = SqlStr & f_language_id & ",10008,N'فؤاتيرالخصومات'"
        End If

        SqlStr = SqlStr & ",'Discount Bill/Item')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' The slash in the Chinese text is ordinary data inside the quotes, like the slash in
            ' the English text that follows it.
            SqlStr = SqlStr & M_language_Target & ",10008,'折扣比尔/项目'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10008,N'折扣比尔/项目'"
        End If
        SqlStr = SqlStr & ",'Discount Bill/Item')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10008, "ડિસ્કાઉન્ટ બીલ / આઈટમ ")
        Call SubQuery_Multi_Language(5, 10008, "डिस्काउंट बिल / आइटम")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10009,'الكاشير و تواريخ العمايات'"
        Else
            SqlStr = SqlStr & f_language_id & ",10009,N'الكاشير و تواريخ العمايات'"
        End If

        SqlStr = SqlStr & ",'Cashier and Settle Diffferent Date')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10009,'收银员和结算不同的日期'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10009,N'收银员和结算不同的日期'"
        End If

        SqlStr = SqlStr & ",'Cashier and Settle Diffferent Date')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)
        Call SubQuery_Multi_Language(4, 10009, "કેશિયર એન્ડ સેટલ ડિફરન્ટ ડેટ")
        Call SubQuery_Multi_Language(5, 10009, "केशियर एंड सेटल डिफरंट डेट")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10010,'ملخص الموحد'"
        Else
            SqlStr = SqlStr & f_language_id & ",10010,N'ملخص الموحد'"
        End If

        SqlStr = SqlStr & ",'Consolidated Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10010,'综合摘要'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10010,N'综合摘要'"
        End If
        SqlStr = SqlStr & ",'Consolidated Summary')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10010, "કોન્સોલીડેટેડ સમરી")
        Call SubQuery_Multi_Language(5, 10010, "कोन्सोलीडेटेड समरी")


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' This Arabic text is the one written for 9002 with one added space before the closing
            ' quote. The two rows therefore differ by a trailing character as well as by Right_ID.
            SqlStr = SqlStr & f_language_id & ",10011,'خروج '"
        Else
            SqlStr = SqlStr & f_language_id & ",10011,N'خروج '"
        End If

        SqlStr = SqlStr & ",'Exit')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10011,'出口'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10011,N'出口'"
        End If
        SqlStr = SqlStr & ",'Exit')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' These Gujarati and Hindi strings are the same ones passed for 9002, so in languages 4
        ' and 5 rights 9002 and 10011 carry identical names.
        Call SubQuery_Multi_Language(4, 10011, "બહાર")
        Call SubQuery_Multi_Language(5, 10011, "बाहर")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10012,'الغاء'"
        Else
            SqlStr = SqlStr & f_language_id & ",10012,N'الغاء'"
        End If

        SqlStr = SqlStr & ",'Cancel')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10012,'取消'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10012,N'取消'"
        End If
        SqlStr = SqlStr & ",'Cancel')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10012, "કેન્સલ")
        Call SubQuery_Multi_Language(5, 10012, "केन्सल")


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10013,'صيانة'"
        Else
            SqlStr = SqlStr & f_language_id & ",10013,N'صيانة'"
        End If

        SqlStr = SqlStr & ",'Service')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10013,'服务'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10013,N'服务'"
        End If
        SqlStr = SqlStr & ",'Service')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' The Gujarati text for 10013 ends with a space inside the VB string, while the Hindi text
        ' on the next line does not.
        Call SubQuery_Multi_Language(4, 10013, "સર્વિસ ")
        Call SubQuery_Multi_Language(5, 10013, "सर्विस")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10014,'تغيير الخيارات'"
        Else
            SqlStr = SqlStr & f_language_id & ",10014,N'تغيير الخيارات'"
        End If

        SqlStr = SqlStr & ",'Changing Mode')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10014,'更改模式'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10014,N'更改模式'"
        End If
        SqlStr = SqlStr & ",'Changing Mode')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10014, "મોડ બદલવા")
        Call SubQuery_Multi_Language(5, 10014, "मोड़ बदले")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10015,'فصل'"
        Else
            SqlStr = SqlStr & f_language_id & ",10015,N'فصل'"
        End If

        SqlStr = SqlStr & ",'Split')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10015,'分裂'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10015,N'分裂'"
        End If
        SqlStr = SqlStr & ",'Split')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10015, "બીલના ભાગ કરવા")
        Call SubQuery_Multi_Language(5, 10015, "बिल के भाग करे")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10016,'دمج'"
        Else
            SqlStr = SqlStr & f_language_id & ",10016,N'دمج'"
        End If

        SqlStr = SqlStr & ",'Combine')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10016,'结合'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10016,N'结合'"
        End If
        SqlStr = SqlStr & ",'Combine')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10016, "કમ્બાઈન")
        Call SubQuery_Multi_Language(5, 10016, "कम्बाईन")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10017,'معلومات المنتج'"
        Else
            SqlStr = SqlStr & f_language_id & ",10017,N'معلومات المنتج'"
        End If

        SqlStr = SqlStr & ",'Item Note')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10017,'项目注意'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10017,N'项目注意'"
        End If
        SqlStr = SqlStr & ",'Item Note')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10017, "આઈટમ નોટ")
        Call SubQuery_Multi_Language(5, 10017, "आइटम नोट")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10018,'التالي'"
        Else
            SqlStr = SqlStr & f_language_id & ",10018,N'التالي'"
        End If

        SqlStr = SqlStr & ",'Next')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10018,'下一个'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10018,N'下一个'"
        End If
        SqlStr = SqlStr & ",'Next')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10018, "આગળ")
        Call SubQuery_Multi_Language(5, 10018, "आगे")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10019,'السابق'"
        Else
            SqlStr = SqlStr & f_language_id & ",10019,N'السابق'"
        End If

        SqlStr = SqlStr & ",'Previous')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10019,'以前'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10019,N'以前'"
        End If
        SqlStr = SqlStr & ",'Previous')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10019, "પાછળ")
        Call SubQuery_Multi_Language(5, 10019, "पीछे")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10020,'فاتورة'"
        Else
            SqlStr = SqlStr & f_language_id & ",10020,N'فاتورة'"
        End If

        SqlStr = SqlStr & ",'Receipt')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10020,'收据'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10020,N'收据'"
        End If
        SqlStr = SqlStr & ",'Receipt')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        ' The Gujarati text for 10020 also ends with a space and is passed unchanged.
        Call SubQuery_Multi_Language(4, 10020, "રીસીપ્ટ ")
        Call SubQuery_Multi_Language(5, 10020, "रिसिप्ट")

        dsSel.Dispose()

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10021,'حذف'"
        Else
            SqlStr = SqlStr & f_language_id & ",10021,N'حذف'"
        End If

        SqlStr = SqlStr & ",'Void Bill')"
        ' The Arabic word written for 10021 is the same one passed later for 10045. The English
        ' text for the two rows differs: 'Void Bill' here and 'Delete' there.
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10021,'无效比尔'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10021,N'无效比尔'"
        End If
        SqlStr = SqlStr & ",'Void Bill')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10021, "વોઈડ બીલ")
        Call SubQuery_Multi_Language(5, 10021, "वोइड बिल")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10022,'نقد'"
        Else
            SqlStr = SqlStr & f_language_id & ",10022,N'نقد'"
        End If

        SqlStr = SqlStr & ",'Cash')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10022,'现金'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10022,N'现金'"
        End If
        SqlStr = SqlStr & ",'Cash')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10022, "રૂપિયા")
        Call SubQuery_Multi_Language(5, 10022, "पैसे")


        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10023,'حفظ'"
        Else
            SqlStr = SqlStr & f_language_id & ",10023,N'حفظ'"
        End If

        SqlStr = SqlStr & ",'Save')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10023,'保存'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10023,N'保存'"
        End If
        SqlStr = SqlStr & ",'Save')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10023, "સાચવવું")
        Call SubQuery_Multi_Language(5, 10023, "सेव")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            ' The Arabic text for 10024 is passed again for right 100 with the same English text,
            ' 'Settle', so the two rows differ only by Right_ID.
            SqlStr = SqlStr & f_language_id & ",10024,'اعداد'"
        Else
            SqlStr = SqlStr & f_language_id & ",10024,N'اعداد'"
        End If

        SqlStr = SqlStr & ",'Settle')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10024,'解决'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10024,N'解决'"
        End If
        SqlStr = SqlStr & ",'Settle')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10024, "સેટલ")
        Call SubQuery_Multi_Language(5, 10024, "सेटल")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10025,'حذف العمود'"
        Else
            SqlStr = SqlStr & f_language_id & ",10025,N'حذف العمود'"
        End If

        SqlStr = SqlStr & ",'Delete Row')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10025,'删除行'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10025,N'删除行'"
        End If
        SqlStr = SqlStr & ",'Delete Row')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10025, "આઈટમ કાઢો")
        Call SubQuery_Multi_Language(5, 10025, "आइटम निकाले")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10026,'خفض القيمة'"
        Else
            SqlStr = SqlStr & f_language_id & ",10026,N'خفض القيمة'"
        End If

        SqlStr = SqlStr & ",'Discount')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10026,'折扣'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10026,N'折扣'"
        End If
        SqlStr = SqlStr & ",'Discount')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10026, "ડિસ્કાઉન્ટ")
        Call SubQuery_Multi_Language(5, 10026, "डिस्काउंट")

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & f_language_id & ",10027,'طبع الفاتورة'"
        Else
            SqlStr = SqlStr & f_language_id & ",10027,N'طبع الفاتورة'"
        End If

        SqlStr = SqlStr & ",'Bill Print')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        SqlStr = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("
        If M_MS_Access_Database = True Then
            SqlStr = SqlStr & M_language_Target & ",10027,'比尔打印'"
        Else
            SqlStr = SqlStr & M_language_Target & ",10027,N'比尔打印'"
        End If
        SqlStr = SqlStr & ",'Bill Print')"
        Call ExecuteSQL_Current_Session(SqlStr, Error_Msg)

        Call SubQuery_Multi_Language(4, 10027, "બીલ પ્રિન્ટ")
        Call SubQuery_Multi_Language(5, 10027, "बिल प्रिन्ट")


        ' SubQuery_Multi_Language_02 takes the English text as its fourth argument, so from here
        ' the Arabic rows no longer need the inline form to carry it.
        Call SubQuery_Multi_Language_02(2, 10028, "الاسم الأول", "First Name")
        ' Each call from 10028 to 10063 passes both the Arabic text and an English value as
        ' separate arguments. The blank lines between groups of calls carry no meaning.
        Call SubQuery_Multi_Language_02(2, 10029, "الاسم الوسطى", "Middle Name")
        Call SubQuery_Multi_Language_02(2, 10030, "الاسم الاخير", "Last Name")
        Call SubQuery_Multi_Language_02(2, 10031, "مسمى وظيفي", "Job Title")

        Call SubQuery_Multi_Language_02(2, 10032, "رقم المحمول", "Mobile No")
        Call SubQuery_Multi_Language_02(2, 10033, "عودة المبلغ الشاشة", "Return Amount Screen")
        Call SubQuery_Multi_Language_02(2, 10034, "مطلوب تقرير نقدي", "Cash Report Required")
        Call SubQuery_Multi_Language_02(2, 10035, "عرض الأسعار في شاشة البيع", "Rate Display In Sale Screen")

        Call SubQuery_Multi_Language_02(2, 10036, "تسوية أمين الصندوق للمحطات", "Stations Cashier Settlement")
        Call SubQuery_Multi_Language_02(2, 10037, "رمز التفويض", "Authorize Code")
        Call SubQuery_Multi_Language_02(2, 10038, "بصمة الاصبع", "Finger Print")
        Call SubQuery_Multi_Language_02(2, 10039, "حالة", "Status")
        Call SubQuery_Multi_Language_02(2, 10040, "موقع", "Location")
        Call SubQuery_Multi_Language_02(2, 10041, "اظهر الكود", "Show Code")
        Call SubQuery_Multi_Language_02(2, 10042, "إضافة بصمة الإصبع", "Add Finger Print")
        Call SubQuery_Multi_Language_02(2, 10043, "جديد", "New")
        Call SubQuery_Multi_Language_02(2, 10044, "تعديل", "Modify")

        Call SubQuery_Multi_Language_02(2, 10045, "حذف", "Delete")
        Call SubQuery_Multi_Language_02(2, 10046, "يتقدم بطلب", "Apply")
        Call SubQuery_Multi_Language_02(2, 10047, "ملء البيانات", "Fill Data")
        Call SubQuery_Multi_Language_02(2, 10048, "المستخدمون", "Users")
        Call SubQuery_Multi_Language_02(2, 10049, "تحديد عادي حقوق المستخدم", "Define Normal User Rights")
        Call SubQuery_Multi_Language_02(2, 10050, "عملية", "Process")
        Call SubQuery_Multi_Language_02(2, 10051, "نسخ حقوق المستخدم من", "Copy User Rights From")
        ' A one-character Arabic text is passed like any other; the helper receives a string of
        ' length one.
        Call SubQuery_Multi_Language_02(2, 10052, "ل", "To")
        Call SubQuery_Multi_Language_02(2, 10053, "اختر الكل", "Select All")
        Call SubQuery_Multi_Language_02(2, 10054, "رئيسي - سيد", "Master")
        Call SubQuery_Multi_Language_02(2, 10055, "المعاملات", "Transactions")
        ' The English argument 'Report ' ends with a space, and it is passed exactly as written.
        Call SubQuery_Multi_Language_02(2, 10056, "تقرير", "Report ")
        ' The English argument for 10057 begins with a space, which is part of the string handed
        ' to the helper.
        Call SubQuery_Multi_Language_02(2, 10057, "حسب النسبة المئوية", " By Percentage")
        ' 10058 is the only call in the Arabic list whose English argument is an empty string.
        ' Every other Arabic call passes non-empty English text.
        Call SubQuery_Multi_Language_02(2, 10058, "حسب المبلغ", "")

        Call SubQuery_Multi_Language_02(2, 10059, "حسب البند الحكيم", "By Item wise")
        Call SubQuery_Multi_Language_02(2, 10060, "بواسطة المجموعة الحكيمة", "By Group Wise")
        Call SubQuery_Multi_Language_02(2, 10061, "حسب البند الحكيم(%)", "By Item Wise(%)")
        Call SubQuery_Multi_Language_02(2, 10062, "معدل الافتراضي", "Default Rate")
        Call SubQuery_Multi_Language_02(2, 10063, "احفظ المخرج", "Save & Exit")

        ' Right IDs 1 to 6, 100 to 107, 109 and 999 here are the same numbers passed as mode
        ' numbers to the mode master calls below; 125 to 128 appear only as rights.
        Call SubQuery_Multi_Language_02(2, 1, "طلبات داخلية", "Dine IN")
        Call SubQuery_Multi_Language_02(2, 2, "استقبال", "Counter")
        Call SubQuery_Multi_Language_02(2, 3, "توصيلات خارجية", "Delivery")
        Call SubQuery_Multi_Language_02(2, 4, "طلبات خاصة", "Corporate")
        Call SubQuery_Multi_Language_02(2, 5, "طلبات المركبات", "Drive Though")
        Call SubQuery_Multi_Language_02(2, 6, "موظفيين", "Staff")

        ' Right 100 gets the same Arabic text and the same English text, 'Settle', as right 10024,
        ' which was written inline above.
        Call SubQuery_Multi_Language_02(2, 100, "اعداد", "Settle")

        Call SubQuery_Multi_Language_02(2, 101, "أمين الصندوق في", "Cashier IN")
        ' 102 is written here as an Arabic right and later as a Turkish mode. The Russian mode
        ' list further down has no entry for 102.
        Call SubQuery_Multi_Language_02(2, 102, "أمين الصندوق OUT", "Cashier OUT")
        Call SubQuery_Multi_Language_02(2, 103, "إعداد الماجستير والتقارير", "Setup Masters & Reports")

        ' The Latin word inside the Arabic text for 104 is passed as part of the same string, with
        ' nothing added around it.
        Call SubQuery_Multi_Language_02(2, 104, "تنزيل من BackOffice", "Download From BackOffice")

        Call SubQuery_Multi_Language_02(2, 105, "إيصال الدفع", "Payment/Receipt")
        Call SubQuery_Multi_Language_02(2, 106, "جدول المواعيد", "Appoint. Schedule")
        Call SubQuery_Multi_Language_02(2, 107, "اطفئ الحاسوب", "Shutdown Computer")
        Call SubQuery_Multi_Language_02(2, 109, "إخفاء البرنامج", "Hide Program")
        Call SubQuery_Multi_Language_02(2, 125, "خصم على الفاتورة", "Discount on Bill")
        Call SubQuery_Multi_Language_02(2, 126, "إعادة فتح استقر بيل", "Re-Open Settled Bill")
        Call SubQuery_Multi_Language_02(2, 127, "الجمع بين بيل", "Combine Bill")
        Call SubQuery_Multi_Language_02(2, 128, "سبليت بيل", "Split Bill")

        Call SubQuery_Multi_Language_02(2, 999, "برنامج الخروج", "Exit Program")

        ' Rights from 90001 up go into the same table in the same way as the menu rights. The
        ' Arabic set runs to 90030; the Turkish and Russian sets below stop at 90028.
        Call SubQuery_Multi_Language_02(2, 90001, "البيع الإجمالي", "Gross Sale")
        Call SubQuery_Multi_Language_02(2, 90002, "ضريبة القيمة المضافة", "Vat")
        Call SubQuery_Multi_Language_02(2, 90003, "صافي بيع", "Net Sale")
        Call SubQuery_Multi_Language_02(2, 90004, "ملخص الوضع", "Mode Summary")
        Call SubQuery_Multi_Language_02(2, 90005, "تناول الطعام في", "Dine In")
        Call SubQuery_Multi_Language_02(2, 90006, "يبعد", "Take Away")
        ' The English text for 90007, 'Delivery', matches the English text passed for right 3, but
        ' the two Arabic texts differ.
        Call SubQuery_Multi_Language_02(2, 90007, "توصيل", "Delivery")
        ' 90008 and 90013 get the same Arabic text and the same English text, 'Total'. Only
        ' Right_ID tells them apart.
        Call SubQuery_Multi_Language_02(2, 90008, "مجموع", "Total")


        Call SubQuery_Multi_Language_02(2, 90009, "المبلغ غير المدفوع", "Unpaid Amount")

        Call SubQuery_Multi_Language_02(2, 90010, "ملخص مجموعة العناصر", "Item Group Summary")


        Call SubQuery_Multi_Language_02(2, 90011, "البنود العودة", "Item Returns")

        ' 90012 and 90020 receive identical Arabic and English texts, so their rows differ only by
        ' Right_ID.
        Call SubQuery_Multi_Language_02(2, 90012, "ملخص الدفع", "Payment Summary")
        Call SubQuery_Multi_Language_02(2, 90013, "مجموع", "Total")
        Call SubQuery_Multi_Language_02(2, 90014, "صافي القيمة", "Net Amount")
        ' 'Hour Summary' is also the English text written inline for right 10003.
        Call SubQuery_Multi_Language_02(2, 90015, "ملخص ساعة", "Hour Summary")
        Call SubQuery_Multi_Language_02(2, 90016, "بيع مجموعة ملخص موجز", "Sale Collection Brief Summary")


        ' The labels A, B and C describe one calculation, C = A − B, the net amount after
        ' discount. With A = 100 and B = 15, C shows 85.
        Call SubQuery_Multi_Language_02(2, 90017, "أ = المبلغ (بدون الضرائب / الرسوم / الخصم)", "A=Amount(Without Tax/Charges/Discount)")
        Call SubQuery_Multi_Language_02(2, 90018, "B = إجمالي الخصم", "B=Total Discount")
        Call SubQuery_Multi_Language_02(2, 90019, "C = (A-B) صافي آمت. مع الخصم", "C=(A-B)Net Amt. With Discount")
        Call SubQuery_Multi_Language_02(2, 90020, "ملخص الدفع", "Payment Summary")


        ' The English argument for 90021 is a three-letter code, and the Turkish call for 90021
        ' later passes those same three letters as its text.
        Call SubQuery_Multi_Language_02(2, 90021, "درهم إماراتي", "AED")
        Call SubQuery_Multi_Language_02(2, 90022, "مقدار الخصم", "Discount Amount")
        Call SubQuery_Multi_Language_02(2, 90023, "باطل المبلغ بعد الحفظ", "VOID Amt After Save")
        Call SubQuery_Multi_Language_02(2, 90024, "عدد باطلة بعد حفظ", "VOID Count After Save")


        Call SubQuery_Multi_Language_02(2, 90025, "مبلغ باطل قبل الحفظ", "VOID Amt Before Save")
        Call SubQuery_Multi_Language_02(2, 90026, "عدد باطلة قبل حفظ", "VOID Count Before Save")
        Call SubQuery_Multi_Language_02(2, 90027, "إرجاع العنصر / العناصر (بعد طباعة KOT)", "Return Item/s (After KOT Print)")

        Call SubQuery_Multi_Language_02(2, 90028, "تفاصيل الدفع (-) / الاستلام (+)", "Payment(-)/Receipt(+) Details")
        ' 90029 and 90030 get rows only in Arabic. The Turkish and Russian lists end at 90028.
        Call SubQuery_Multi_Language_02(2, 90029, "تفاصيل غرفة العشاء", "DineIn Room Details")
        Call SubQuery_Multi_Language_02(2, 90030, "عملاء الشركات المتميزين", "Corporate Client Outstanding")

        'START MODE MASTER
        Call SubQuery_Multi_Language_Mode_Master(6, 1, "Restoranda yemek")
        ' With the call above, the Turkish sale-mode names go through
        ' SubQuery_Multi_Language_Mode_Master, which takes no English text. The Russian mode rows
        ' further down call SubQuery_Mode_Master_Multi_Language, a routine with a different name.
        Call SubQuery_Multi_Language_Mode_Master(6, 2, "Sayaç")
        ' The Turkish text for mode 3 is passed again for right 90007 in the Turkish list below.
        Call SubQuery_Multi_Language_Mode_Master(6, 3, "Bağlanıyor")
        Call SubQuery_Multi_Language_Mode_Master(6, 4, "satan şirketler")
        Call SubQuery_Multi_Language_Mode_Master(6, 5, "arabaya servis")
        Call SubQuery_Multi_Language_Mode_Master(6, 6, "Personel")

        ' The Turkish text for mode 100 is the same string passed later for Turkish right 10024.
        Call SubQuery_Multi_Language_Mode_Master(6, 100, "stabilize eder")

        Call SubQuery_Multi_Language_Mode_Master(6, 101, "Kasiyer GİRİŞİ / Kasiyer Çıkışı")
        Call SubQuery_Multi_Language_Mode_Master(6, 102, "Kasiyer Çıkışı")
        Call SubQuery_Multi_Language_Mode_Master(6, 103, "Master ve raporların hazırlanması")
        Call SubQuery_Multi_Language_Mode_Master(6, 104, "BackOffice ten indirin")
        Call SubQuery_Multi_Language_Mode_Master(6, 105, "ödeme makbuzu")
        Call SubQuery_Multi_Language_Mode_Master(6, 106, "Göz. tablo")
        Call SubQuery_Multi_Language_Mode_Master(6, 107, "bilgisayarı Kapat")
        Call SubQuery_Multi_Language_Mode_Master(6, 109, "programı gizle")
        Call SubQuery_Multi_Language_Mode_Master(6, 999, "programdan çıkış")

        ' Turkish rights 125 to 128 and everything after them go to SubQuery_Multi_Language_02,
        ' like the Arabic set above, not to the mode master routine.
        Call SubQuery_Multi_Language_02(6, 125, "Faturada indirim", "Discount on Bill")
        Call SubQuery_Multi_Language_02(6, 126, "Fatura kapatmayı yeniden aç", "Re-Open Settled Bill")
        Call SubQuery_Multi_Language_02(6, 127, "Makbuzları birleştir", "Combine Bill")
        Call SubQuery_Multi_Language_02(6, 128, "bölünmüş teslimat", "Split Bill")


        ' The Turkish rights follow the Arabic ID list, with the English text repeated in each
        ' call; like the Arabic list, they skip 1028. Language 6 is not added to
        ' FI_Language_Master anywhere in this method, unlike Russian.
        Call SubQuery_Multi_Language_02(6, 1001, "Site kodunu tanımlayın", "Define Location Code")
        Call SubQuery_Multi_Language_02(6, 1002, "Şirket Bilgisi", "Company Information")
        Call SubQuery_Multi_Language_02(6, 1003, "ana kullanıcı", "User Master")
        Call SubQuery_Multi_Language_02(6, 1004, "MA Kullanıcı Hakları", "User Rights Master")
        Call SubQuery_Multi_Language_02(6, 1005, "ana grup tablosu", "Table Group Master")
        Call SubQuery_Multi_Language_02(6, 1006, "tablo görünümü", "Table View")
        Call SubQuery_Multi_Language_02(6, 1007, "İstasyon bilgileri", "Station Information")
        Call SubQuery_Multi_Language_02(6, 1008, "Ana grup listesi", "Menu Group Master")
        Call SubQuery_Multi_Language_02(6, 1009, "Ana menü öğesi", "Menu Item Master")
        Call SubQuery_Multi_Language_02(6, 1010, "fatura baskı tasarımı", "Invoice Printing Design")
        Call SubQuery_Multi_Language_02(6, 1011, "KOT baskı tasarımı", "KOT Printing Design")
        Call SubQuery_Multi_Language_02(6, 1012, "Tüm işlemleri ve ana bilgileri sil", "Delete all Transaction and Masters")
        Call SubQuery_Multi_Language_02(6, 1013, "işlemleri sil", "Delete Transactions")

        Call SubQuery_Multi_Language_02(6, 1014, "Makbuz baskı tasarımı", "Receipt Printing Design")
        Call SubQuery_Multi_Language_02(6, 1015, "Usta Sürücü", "Driver Master")
        Call SubQuery_Multi_Language_02(6, 1016, "Satış Özeti", "Sale Summary")
        Call SubQuery_Multi_Language_02(6, 1017, "Özet Ürün Miktarı", "Item Qty Summary")
        Call SubQuery_Multi_Language_02(6, 1018, "Öğe değeri özeti", "Item Value Summary")
        Call SubQuery_Multi_Language_02(6, 1019, "Nakit gün özeti", "Day Cash Summary")
        Call SubQuery_Multi_Language_02(6, 1020, "Durum özeti", "Mode summary")
        Call SubQuery_Multi_Language_02(6, 1021, "ana servis sağlayıcı", "Serivce Provider Master")
        Call SubQuery_Multi_Language_02(6, 1022, "Bekleyen fatura ekstresi", "Pending Bill Statement")
        Call SubQuery_Multi_Language_02(6, 1023, "Servis Sağlayıcı Özeti", "Service Provider Summary")
        Call SubQuery_Multi_Language_02(6, 1024, "akıllı kullanıcı özeti", "User Wise Summary")
        Call SubQuery_Multi_Language_02(6, 1025, "Öğe sınıfı özeti", "Item Category Summary")
        Call SubQuery_Multi_Language_02(6, 1026, "Ödenen faturayı yeniden yazdırın", "Reprint Settled Invoice")
        ' The Turkish text for 1027 is the same string passed for 1021 above, while the English
        ' arguments of the two calls differ.
        Call SubQuery_Multi_Language_02(6, 1027, "ana servis sağlayıcı", "Service Provider Master")

        Call SubQuery_Multi_Language_02(6, 1029, "Bir Elemanın Mutfak Tanımı", "Define Kitchen For An item")
        Call SubQuery_Multi_Language_02(6, 1030, "POS Yapılandırması", "POS Configuration")
        ' This Turkish text is much longer than most in the list, and, as elsewhere, its length is
        ' not checked before the call.
        Call SubQuery_Multi_Language_02(6, 1031, "Oturum açma/para çekmecesi/yeniden yazdırma kombinasyonu. Fatura tarihi", "LogIN/CashDrawer/Reprint Set.Bill hisotry")

        ' Periods and parentheses in the Turkish text are passed unchanged as part of the string.
        Call SubQuery_Multi_Language_02(6, 1032, "Satırı silin (KOT u yazdırdıktan sonra.)", "Delete Line (After KOT Print.)")
        Call SubQuery_Multi_Language_02(6, 1033, "Geçersiz fatura (KOT yazdırdıktan sonra)", "Void Bill (After KOT Print.)")

        Call SubQuery_Multi_Language_02(6, 1034, "sonrakinden", "From Tally")
        Call SubQuery_Multi_Language_02(6, 1035, "Kasiyer girişini öldür", "Kill Cashier Login")
        Call SubQuery_Multi_Language_02(6, 1036, "Tüketim ayrıntıları", "Consumption Details")
        Call SubQuery_Multi_Language_02(6, 1037, "Kaydetmeden önce öğeyi iade edin", "Return item Before Save")
        Call SubQuery_Multi_Language_02(6, 1038, "Giriş/çıkış günlüklerini kontrol edin", "Check IN/OUT Logs")

        Call SubQuery_Multi_Language_02(6, 1039, "Ödeme / Makbuz Raporu", "Payment/Receipt Report")
        Call SubQuery_Multi_Language_02(6, 1040, "Aylık kupon düzenlemesi", "Issue Monthly Coupon")
        Call SubQuery_Multi_Language_02(6, 1041, "KOT ta kopya baskı", "KOT Duplicate Printing")

        Call SubQuery_Multi_Language_02(6, 1042, "Bilge Sürücü Özeti", "Driver Wise Summary")
        Call SubQuery_Multi_Language_02(6, 1043, "Void item (izin verilen KOT baskı süresinden sonra)", "Void Item (After KOT Print Allowed Time)")
        Call SubQuery_Multi_Language_02(6, 1044, "Ana Kart", "Card Master")
        Call SubQuery_Multi_Language_02(6, 1045, "Aylık kupon Mnu nun akıllıca raporu", "Mnu_Monthly_Coupon_Wise_Report")
        Call SubQuery_Multi_Language_02(6, 1046, "transfer programı", "Table Transfer")
        Call SubQuery_Multi_Language_02(6, 1047, "ana tedarikçi", "Supplier Master")
        Call SubQuery_Multi_Language_02(6, 1048, "Arka ofis faturasının yeniden işlenmesi", "Re-Process For BackOffice Invoice")
        Call SubQuery_Multi_Language_02(6, 1049, "Satışı Tally ye aktar", "Export Sale To Tally")
        Call SubQuery_Multi_Language_02(6, 1050, "SMS Geçmişi", "SMS History")
        Call SubQuery_Multi_Language_02(6, 1051, "satın al", "Purchase")
        Call SubQuery_Multi_Language_02(6, 1052, "Ana tedarikçi (envanter)", "Supplier Master(Inventory)")
        Call SubQuery_Multi_Language_02(6, 1053, "Geçersiz Makale/Fatura (Fatura yazdırıldıktan sonra)", "Void Item/Bill (After Bill Printed)")
        Call SubQuery_Multi_Language_02(6, 1054, "Para Çekmecesini Aç", "Open Cash Drawer")
        Call SubQuery_Multi_Language_02(6, 1055, "Ana grup (hammaddeler)", "Group Master(Raw Material)")
        Call SubQuery_Multi_Language_02(6, 1056, "ana madde (hammadde)", "Item Master(Raw Material)")
        Call SubQuery_Multi_Language_02(6, 1057, "geri al", "Purchase Return")
        Call SubQuery_Multi_Language_02(6, 1058, "hammadde web sitesi", "Raw Material Location ")
        Call SubQuery_Multi_Language_02(6, 1059, "Ana restoran konumu (sunucuda)", "Restaurant Location Master (At Server) ")
        Call SubQuery_Multi_Language_02(6, 1060, "Sil/Void/Boş/İptal/Çıkış düğmesi (kaydetmeden önce)", "Delete/Void/Cacel/Exit Button (Before Save)")
        Call SubQuery_Multi_Language_02(6, 1061, "Mutabık kılınmamış bir faturayı yeniden yazdırma", "Re-Print Un-Settled Bill")
        Call SubQuery_Multi_Language_02(6, 1062, "Toplu metin mesajları gönderin", "Send Bulk SMS")
        Call SubQuery_Multi_Language_02(6, 1063, "ana müşteri", "Customer Master")

        ' The Turkish menu rights run from 9000 to 9014, so 9014 gets a Turkish row even though it
        ' has none for languages 3 to 5.
        Call SubQuery_Multi_Language_02(6, 9000, "bir dosya", "File")
        Call SubQuery_Multi_Language_02(6, 9001, "Veritabanı güncellemesi", "Update database")
        ' The Turkish text passed for 9002 is passed again for 10011, where the English argument
        ' is empty.
        Call SubQuery_Multi_Language_02(6, 9002, "yönetmen", "Exit")
        Call SubQuery_Multi_Language_02(6, 9003, "Kurulum", "Setups")
        Call SubQuery_Multi_Language_02(6, 9004, "ana kullanıcı", "User Masters")
        Call SubQuery_Multi_Language_02(6, 9005, "tablolar", "Tables")
        Call SubQuery_Multi_Language_02(6, 9006, "ana menü", "Menu Master")
        Call SubQuery_Multi_Language_02(6, 9007, "Raporlar", "Reports")
        Call SubQuery_Multi_Language_02(6, 9008, "satış", "Sales")
        Call SubQuery_Multi_Language_02(6, 9009, "sipariş hakkında", "About System")
        Call SubQuery_Multi_Language_02(6, 9010, "MIS Raporları", "MIS Reports")
        Call SubQuery_Multi_Language_02(6, 9011, "ana ithalat", "Import Masters")
        Call SubQuery_Multi_Language_02(6, 9012, "tüketim raporları", "Consumption Reports")
        Call SubQuery_Multi_Language_02(6, 9013, "işlemler", "Transactions")
        Call SubQuery_Multi_Language_02(6, 9014, "SMS / grup mesajlarını kaydedin", "SMS History / Bulk Messages")
        Call SubQuery_Multi_Language_02(6, 10001, "Satış özeti", "Sales Summary")
        Call SubQuery_Multi_Language_02(6, 10002, "fatura beyanı", "Bill Statement")
        Call SubQuery_Multi_Language_02(6, 10003, "özeti izle", "Hour Summary")
        Call SubQuery_Multi_Language_02(6, 10004, "ayrıntıları yazdır KOT", "KOT Printing Detail")
        Call SubQuery_Multi_Language_02(6, 10005, "Dubai Belediyesi", "Dubai Municipalitiy")
        Call SubQuery_Multi_Language_02(6, 10006, "Öğe ile fatura ekstresi", "Bill Statement With Item")
        Call SubQuery_Multi_Language_02(6, 10007, "Öğe ödeme raporu", "Item Payment Report")
        Call SubQuery_Multi_Language_02(6, 10008, "İndirim faturası/ürün", "Discount Bill/Item")
        Call SubQuery_Multi_Language_02(6, 10009, "Sayman ve ödeme tarihi farklı", "Cashier and Settle Diffferent Date")
        Call SubQuery_Multi_Language_02(6, 10010, "tek tip özet", "Consolidated Summary")

        ' From 10011 to 90028, every Turkish call passes an empty English argument. For 10011 to
        ' 10027, English text is written here only on the Arabic and Chinese rows built inline.
        ' For 10028 to 10056, only the Arabic calls pass it.
        Call SubQuery_Multi_Language_02(6, 10011, "yönetmen", "")
        Call SubQuery_Multi_Language_02(6, 10012, "ortadan kaldırır", "")
        Call SubQuery_Multi_Language_02(6, 10013, "hizmet", "")
        Call SubQuery_Multi_Language_02(6, 10014, "modu değiştir", "")
        Call SubQuery_Multi_Language_02(6, 10015, "bölmek, yırtmak", "")
        Call SubQuery_Multi_Language_02(6, 10016, "toplama", "")
        Call SubQuery_Multi_Language_02(6, 10017, "Ürün notu", "")
        Call SubQuery_Multi_Language_02(6, 10018, "sıradaki", "")
        Call SubQuery_Multi_Language_02(6, 10019, "eski", "")
        Call SubQuery_Multi_Language_02(6, 10020, "fiş", "")
        Call SubQuery_Multi_Language_02(6, 10021, "geçersiz fatura", "")
        Call SubQuery_Multi_Language_02(6, 10022, "parasal", "")
        Call SubQuery_Multi_Language_02(6, 10023, "ezberler", "")
        Call SubQuery_Multi_Language_02(6, 10024, "stabilize eder", "")
        Call SubQuery_Multi_Language_02(6, 10025, "sırayı sil", "")
        Call SubQuery_Multi_Language_02(6, 10026, "İndirim", "")

        Call SubQuery_Multi_Language_02(6, 10027, "makbuz yazdırma", "")
        Call SubQuery_Multi_Language_02(6, 10028, "ilk isim", "")
        Call SubQuery_Multi_Language_02(6, 10029, "göbek adı", "")
        Call SubQuery_Multi_Language_02(6, 10030, "Takma ad", "")
        Call SubQuery_Multi_Language_02(6, 10031, "Takma ad", "")
        Call SubQuery_Multi_Language_02(6, 10032, "Cep numarası", "")
        Call SubQuery_Multi_Language_02(6, 10033, "Geri ödeme ekranı", "")
        Call SubQuery_Multi_Language_02(6, 10034, "nakit raporu gerekli", "")
        Call SubQuery_Multi_Language_02(6, 10035, "İndirim ekranında fiyatları göster", "")
        Call SubQuery_Multi_Language_02(6, 10036, "İstasyonların kasiyer yerleşimi", "")
        Call SubQuery_Multi_Language_02(6, 10037, "etkilendirme kodu", "")
        Call SubQuery_Multi_Language_02(6, 10038, "Parmak izi", "")
        Call SubQuery_Multi_Language_02(6, 10039, "durum", "")
        Call SubQuery_Multi_Language_02(6, 10040, "yer", "")
        Call SubQuery_Multi_Language_02(6, 10041, "kodu göster", "")
        Call SubQuery_Multi_Language_02(6, 10042, "Parmak izi ekle", "")
        Call SubQuery_Multi_Language_02(6, 10043, "yeni", "")
        Call SubQuery_Multi_Language_02(6, 10044, "değişiklik", "")
        Call SubQuery_Multi_Language_02(6, 10045, "silmek", "")
        Call SubQuery_Multi_Language_02(6, 10046, "Uygulama", "")
        Call SubQuery_Multi_Language_02(6, 10047, "veri girişi", "")
        Call SubQuery_Multi_Language_02(6, 10048, "Kullanıcılar", "")
        Call SubQuery_Multi_Language_02(6, 10049, "Sıradan kullanıcının haklarını tanımlayın", "")
        Call SubQuery_Multi_Language_02(6, 10050, "süreç", "")
        Call SubQuery_Multi_Language_02(6, 10051, "Kullanıcı haklarının kopyalanması", "")
        Call SubQuery_Multi_Language_02(6, 10052, "için", "")
        Call SubQuery_Multi_Language_02(6, 10053, "hepsini seç", "")
        Call SubQuery_Multi_Language_02(6, 10054, "Başkanı", "")
        Call SubQuery_Multi_Language_02(6, 10055, "işlemler", "")
        Call SubQuery_Multi_Language_02(6, 10056, "bildiri", "")

        Call SubQuery_Multi_Language_02(6, 90001, "toplam satış", "")
        Call SubQuery_Multi_Language_02(6, 90002, "katma değer Vergisi", "")
        Call SubQuery_Multi_Language_02(6, 90003, "net satış", "")
        Call SubQuery_Multi_Language_02(6, 90004, "Durum özeti", "")
        ' The Turkish text for 90005 is the same string passed for mode 1 in the mode master calls
        ' above.
        Call SubQuery_Multi_Language_02(6, 90005, "Restoranda yemek", "")
        Call SubQuery_Multi_Language_02(6, 90006, "Paket servisi", "")
        Call SubQuery_Multi_Language_02(6, 90007, "Bağlanıyor", "")
        Call SubQuery_Multi_Language_02(6, 90008, "toplam", "")
        Call SubQuery_Multi_Language_02(6, 90009, "ödenmemiş miktar", "")
        Call SubQuery_Multi_Language_02(6, 90010, "Öğe grubu özeti", "")
        Call SubQuery_Multi_Language_02(6, 90011, "ürünü geri vermek", "")
        Call SubQuery_Multi_Language_02(6, 90012, "Ödeme özeti", "")
        ' As in the Arabic list, 90008 and 90013 get the same Turkish text.
        Call SubQuery_Multi_Language_02(6, 90013, "toplam", "")
        Call SubQuery_Multi_Language_02(6, 90014, "Net tutar", "")
        Call SubQuery_Multi_Language_02(6, 90015, "Saat Özeti", "")
        Call SubQuery_Multi_Language_02(6, 90016, "Satış Koleksiyonu Kısa Özeti", "")
        Call SubQuery_Multi_Language_02(6, 90017, "A=Tutar(Vergi/Ücret/İndirim Hariç)", "")
        Call SubQuery_Multi_Language_02(6, 90018, "B=Toplam İndirim", "")
        ' The Turkish labels for 90017 to 90019 keep the letters A, B and C, so one calculation
        ' reads the same in every language. With A = 250 and B = 40, the C line shows 210.
        Call SubQuery_Multi_Language_02(6, 90019, "C=(A-B)Net Amt. İndirimli", "")
        Call SubQuery_Multi_Language_02(6, 90020, "Ödeme özeti", "")
        ' The Turkish row for 90021 passes the same three Latin letters that the Arabic call
        ' passed as its English text.
        Call SubQuery_Multi_Language_02(6, 90021, "AED", "")
        Call SubQuery_Multi_Language_02(6, 90022, "İndirim tutarı", "")
        Call SubQuery_Multi_Language_02(6, 90023, "Kaydettikten Sonra VOID Amt", "")
        Call SubQuery_Multi_Language_02(6, 90024, "Kaydettikten Sonra VOID Sayısı", "")
        Call SubQuery_Multi_Language_02(6, 90025, "Kaydetmeden Önce VOID Amt", "")
        Call SubQuery_Multi_Language_02(6, 90026, "Kaydetmeden Önce VOID Sayımı", "")
        Call SubQuery_Multi_Language_02(6, 90027, "İade Ürün/ler (KOT Baskısından Sonra)", "")
        ' 90028 is the last Turkish call. The Russian section that follows begins by adding
        ' language 7 before any Russian row.
        Call SubQuery_Multi_Language_02(6, 90028, "Ödeme(-)/Makbuz(+) Detayları", "")


        'ADD NEW LANGUAGE RUSSIAN
        SqlStr = "insert into FI_Language_Master(Language_ID,Language_Name) "
        ' The leading space in this piece keeps values apart from the closing parenthesis of the
        ' column list. A second space is harmless.
        SqlStr = SqlStr & " values ("
        ' Russian becomes language 7 here, and the 7 must match the ID passed to every Russian
        ' call below. No existing language 7 row is deleted first, unlike the rights table at the
        ' start, so running the step again tries the same insert a second time.
        SqlStr = SqlStr & "7,'Russian'"
        ' Only two values are given, matching the two named columns. Unlike the rights inserts,
        ' there is no Access branch.
        SqlStr = SqlStr & ")"
        ' 'Russian' is plain ASCII, so the literal needs no N prefix and the statement is the same
        ' on both engines.
        Call ExecuteSQL(SqlStr, Error_Msg)

        ' The Russian mode names are written right after the language row is added, before any
        ' Russian right.
        Call SubQuery_Mode_Master_Multi_Language(7, 1, "Обедать в... (ужинать в...)")
        Call SubQuery_Mode_Master_Multi_Language(7, 2, "Прилавок (касса, счетчик)")
        ' The Russian text for mode 3 is the same string passed later for Russian right 90007.
        Call SubQuery_Mode_Master_Multi_Language(7, 3, "Доставка")
        Call SubQuery_Mode_Master_Multi_Language(7, 4, "Корпоративная распродажа (купля-продажа)")
        Call SubQuery_Mode_Master_Multi_Language(7, 5, "Сервис не выходя из машины (проводить, вести)")
        Call SubQuery_Mode_Master_Multi_Language(7, 6, "Персонал (сотрудники, штат, состав)")
        Call SubQuery_Mode_Master_Multi_Language(7, 100, "Урегулировать (договориться, решать) Закрытие долга по счету")
        ' The Russian mode list goes from 101 straight to 103. Mode 102 has a Turkish row above
        ' but no Russian one in this method.
        Call SubQuery_Mode_Master_Multi_Language(7, 101, "Кассир")
        Call SubQuery_Mode_Master_Multi_Language(7, 103, "Мастер настройки и отчеты")
        Call SubQuery_Mode_Master_Multi_Language(7, 104, "Загрузить с локальной сети")
        Call SubQuery_Mode_Master_Multi_Language(7, 105, "Платежи/Поступления/Чек")
        Call SubQuery_Mode_Master_Multi_Language(7, 106, "Назначить. Расписание (график, таблица)")
        Call SubQuery_Mode_Master_Multi_Language(7, 107, "Выключить компьютер")
        Call SubQuery_Mode_Master_Multi_Language(7, 109, "Скрыть программу")
        Call SubQuery_Mode_Master_Multi_Language(7, 999, "Выйти из программы")

        ' M_ln is used only by the four calls for 125 to 128; the calls after it pass 7 directly,
        ' so changing M_ln alone would split the Russian rows across two language IDs.
        Dim M_ln As Int16 = 7
        Call SubQuery_Multi_Language_02(M_ln, 125, "Скидка на счёт", "Discount on Bill")
        Call SubQuery_Multi_Language_02(M_ln, 126, "Повторное открытие рассчитанного (закрытого) счёта", "Re-Open Settled Bill")
        Call SubQuery_Multi_Language_02(M_ln, 127, "Объединить счёт", "Combine Bill")
        Call SubQuery_Multi_Language_02(M_ln, 128, "Разделить счёт", "Split Bill")

        ' From 1001 to 1027, the English arguments in the Russian calls match those passed in the
        ' Turkish list for the same IDs, so languages 6 and 7 carry the same English text for
        ' these rights.
        Call SubQuery_Multi_Language_02(7, 1001, "Определить код местоположения", "Define Location Code")
        Call SubQuery_Multi_Language_02(7, 1002, "Информация о компании", "Company Information")
        Call SubQuery_Multi_Language_02(7, 1003, "Основная запись пользователя", "User Master")
        Call SubQuery_Multi_Language_02(7, 1004, "Мастер прав пользователей", "User Rights Master")
        Call SubQuery_Multi_Language_02(7, 1005, "Мастер группы таблиц", "Table Group Master")
        Call SubQuery_Multi_Language_02(7, 1006, "Табличный вид", "Table View")
        Call SubQuery_Multi_Language_02(7, 1007, "Информационная система", "Station Information")
        Call SubQuery_Multi_Language_02(7, 1008, "Мастер группы меню", "Menu Group Master")
        Call SubQuery_Multi_Language_02(7, 1009, "Мастер пунктов меню", "Menu Item Master")
        Call SubQuery_Multi_Language_02(7, 1010, "Дизайн печати счета-фактуры (инвойса)", "Invoice Printing Design")
        Call SubQuery_Multi_Language_02(7, 1011, "KOT Полиграфический дизайн", "KOT Printing Design")
        Call SubQuery_Multi_Language_02(7, 1012, "Удалить все элементы транзакции и мастера", "Delete all Transaction and Masters")
        Call SubQuery_Multi_Language_02(7, 1013, "Удаление операций", "Delete Transactions")
        Call SubQuery_Multi_Language_02(7, 1014, "Дизайн печати чеков", "Receipt Printing Design")
        Call SubQuery_Multi_Language_02(7, 1015, "Служба драйверов", "Driver Master")
        Call SubQuery_Multi_Language_02(7, 1016, "Сводка продаж", "Sale Summary")
        Call SubQuery_Multi_Language_02(7, 1017, "Сводка по количеству товаров", "Item Qty Summary")
        Call SubQuery_Multi_Language_02(7, 1018, "Сводка значений элементов (Сводка стоимости товаров)", "Item Value Summary")
        Call SubQuery_Multi_Language_02(7, 1019, "Сводка по денежным средствам за сутки", "Day Cash Summary")
        Call SubQuery_Multi_Language_02(7, 1020, "Краткое описание режима", "Mode summary")
        Call SubQuery_Multi_Language_02(7, 1021, "Служба сервисного обслуживания", "Serivce Provider Master")
        Call SubQuery_Multi_Language_02(7, 1022, "Заявление на рассмотрении (Текущий счёт на оплату)", "Pending Bill Statement")
        Call SubQuery_Multi_Language_02(7, 1023, "Сводка поставщиков услуг", "Service Provider Summary")
        Call SubQuery_Multi_Language_02(7, 1024, "Итог по пользователям", "User Wise Summary")
        Call SubQuery_Multi_Language_02(7, 1025, "Сводка по категориям элементов", "Item Category Summary")
        Call SubQuery_Multi_Language_02(7, 1026, "Переиздание оплаченного счета-фактуры (Перепечатать закрытый инвойс)", "Reprint Settled Invoice")
        Call SubQuery_Multi_Language_02(7, 1027, "Серкис поставщика услуг", "Service Provider Master")

        Call SubQuery_Multi_Language_02(7, 1029, "Определить сервисный элемент", "Define Kitchen For An item")
        Call SubQuery_Multi_Language_02(7, 1030, "Конфигурация POS", "POS Configuration")
        Call SubQuery_Multi_Language_02(7, 1031, "Авторизация/ Кассовый аппарат/Переиздание сетевой истории счетов", "LogIN/CashDrawer/Reprint Set.Bill hisotry")

        Call SubQuery_Multi_Language_02(7, 1032, "Удалить строку(после печати KOT.)", "Delete Line (After KOT Print.)")
        Call SubQuery_Multi_Language_02(7, 1033, "Недействительный счёт(после печати КОТ)", "Void Bill (After KOT Print.)")

        Call SubQuery_Multi_Language_02(7, 1034, "Из подсчета", "From Tally")
        Call SubQuery_Multi_Language_02(7, 1035, "Вход в систему убьет кассира", "Kill Cashier Login")
        Call SubQuery_Multi_Language_02(7, 1036, "Затраты Детали потребления", "Consumption Details")
        Call SubQuery_Multi_Language_02(7, 1037, "Вернуть элемент перед сохранением", "Return item Before Save")
        Call SubQuery_Multi_Language_02(7, 1038, "Проверка журналов входа/ухода", "Check IN/OUT Logs")

        Call SubQuery_Multi_Language_02(7, 1039, "Отчет о платежах/поступлениях (чеках)", "Payment/Receipt Report")
        Call SubQuery_Multi_Language_02(7, 1040, "Выдача ежемесячного талона", "Issue Monthly Coupon")
        Call SubQuery_Multi_Language_02(7, 1041, "Печать дубликатов KOT", "KOT Duplicate Printing")

        Call SubQuery_Multi_Language_02(7, 1042, "Краткое описание(Путеводитель итогов)", "Driver Wise Summary")
        Call SubQuery_Multi_Language_02(7, 1043, "Недействительный предмет(после разрешенного времени печати КОТ)", "Void Item (After KOT Print Allowed Time)")
        Call SubQuery_Multi_Language_02(7, 1044, "Индивидуальная учетная карточка потребительского кредита", "Card Master")
        Call SubQuery_Multi_Language_02(7, 1045, "Ежемесячный отчет по актам приемки", "Mnu_Monthly_Coupon_Wise_Report")
        Call SubQuery_Multi_Language_02(7, 1046, "Перенос таблицы", "Table Transfer")
        Call SubQuery_Multi_Language_02(7, 1047, "Ведущий поставщик(Окно поставщика)", "Supplier Master")
        Call SubQuery_Multi_Language_02(7, 1048, "Повторная обработка счета-фактуры для бэк-офиса", "Re-Process For BackOffice Invoice")
        Call SubQuery_Multi_Language_02(7, 1049, "Экспортировать итоги продаж", "Export Sale To Tally")

        Call SubQuery_Multi_Language_02(7, 1050, "История SMS - сообщений", "SMS History")
        Call SubQuery_Multi_Language_02(7, 1051, "Покупка", "Purchase")

        Call SubQuery_Multi_Language_02(7, 1052, "Главный поставщик(инвентарь) / Окно поставщика(инвентарь)", "Supplier Master(Inventory)")
        Call SubQuery_Multi_Language_02(7, 1053, "Аннулирование позиции / счета(после печати счета)", "Void Item/Bill (After Bill Printed)")

        Call SubQuery_Multi_Language_02(7, 1054, "Открытая касса(Открыть кассовый ящик)", "Open Cash Drawer")
        Call SubQuery_Multi_Language_02(7, 1055, "Мастер группы(сырьё)", "Group Master(Raw Material)")
        Call SubQuery_Multi_Language_02(7, 1056, "Мастер изделий(сырье)", "Item Master(Raw Material)")
        Call SubQuery_Multi_Language_02(7, 1057, "Возврат покупок", "Purchase Return")

        Call SubQuery_Multi_Language_02(7, 1058, "Местоположение сырья", "Raw Material Location ")

        Call SubQuery_Multi_Language_02(7, 1059, "Служба расположения ресторана (на сервере)", "Restaurant Location Master (At Server) ")
        Call SubQuery_Multi_Language_02(7, 1060, "Кнопка удаления/пропустить(недействительно)/отмена/выхода(перед сохранением)", "Delete/Void/Cacel/Exit Button (Before Save)")
        Call SubQuery_Multi_Language_02(7, 1061, "Повторная печать неоплаченного счета", "Re-Print Un-Settled Bill")
        Call SubQuery_Multi_Language_02(7, 1062, "Рассылка СМС", "Send Bulk SMS")
        Call SubQuery_Multi_Language_02(7, 1063, "Клиент-мастер(Служба по работе с клиентами)", "Customer Master")
        ' Rights 1064 and 1065 get a row only for language 7 in this method.
        Call SubQuery_Multi_Language_02(7, 1064, "Определение сервиса для элемента", "Define Kitchne for An Item")

        Call SubQuery_Multi_Language_02(7, 1065, "Отобразить сервисный элемент", "Define Kitchne Display An Item")

        ' The Russian menu rights 9000 to 9014 pass the same English values as the Turkish calls
        ' for those IDs.
        Call SubQuery_Multi_Language_02(7, 9000, "Досье (Файл)", "File")
        Call SubQuery_Multi_Language_02(7, 9001, "Обновление данных", "Update database")
        Call SubQuery_Multi_Language_02(7, 9002, "Выход", "Exit")
        Call SubQuery_Multi_Language_02(7, 9003, "Установка(настройка)", "Setups")
        Call SubQuery_Multi_Language_02(7, 9004, "Универсальный пользователь(Окно работы с пользователями )", "User Masters")

        Call SubQuery_Multi_Language_02(7, 9005, "Таблицы", "Tables")


        Call SubQuery_Multi_Language_02(7, 9006, "Главное меню", "Menu Master")
        Call SubQuery_Multi_Language_02(7, 9007, "Отчёты(сообщения)", "Reports")
        Call SubQuery_Multi_Language_02(7, 9008, "Продажи", "Sales")
        Call SubQuery_Multi_Language_02(7, 9009, "О программе", "About System")

        Call SubQuery_Multi_Language_02(7, 9010, "Отчёт информационной системы управления", "MIS Reports")
        Call SubQuery_Multi_Language_02(7, 9011, "Служба импорта", "Import Masters")
        Call SubQuery_Multi_Language_02(7, 9012, "Отчеты по потреблению", "Consumption Reports")
        Call SubQuery_Multi_Language_02(7, 9013, "Трансакции(Операции)", "Transactions")

        Call SubQuery_Multi_Language_02(7, 9014, "История SMS / архив сообщений", "SMS History / Bulk Messages")

        ' 10001 to 10010 are the last Russian calls with English text. Their English values match
        ' the Turkish list.
        Call SubQuery_Multi_Language_02(7, 10001, "Краткий обзор продаж", "Sales Summary")
        Call SubQuery_Multi_Language_02(7, 10002, "Выписка из счета", "Bill Statement")
        Call SubQuery_Multi_Language_02(7, 10003, "Сводка по часам", "Hour Summary")
        Call SubQuery_Multi_Language_02(7, 10004, "Деталь для печати KOT", "KOT Printing Detail")
        Call SubQuery_Multi_Language_02(7, 10005, "Муниципалитет Дубай", "Dubai Municipalitiy")
        Call SubQuery_Multi_Language_02(7, 10006, "Выписка счета по статьям (Выписка счета по позициям)", "Bill Statement With Item")
        Call SubQuery_Multi_Language_02(7, 10007, "Отчет о платежах по статьям (Отчет о платежах по позициям)", "Item Payment Report")
        Call SubQuery_Multi_Language_02(7, 10008, "Скидка по счёту/позиции", "Discount Bill/Item")
        Call SubQuery_Multi_Language_02(7, 10009, "Кассир и оплатить другую дату", "Cashier and Settle Diffferent Date")
        Call SubQuery_Multi_Language_02(7, 10010, "Общая(Единая) сводка", "Consolidated Summary")

        ' From 10011 on, every Russian call passes an empty English argument, as in the Turkish
        ' list.
        Call SubQuery_Multi_Language_02(7, 10011, "Выход/выйти", "")
        Call SubQuery_Multi_Language_02(7, 10012, "Отменить", "")
        Call SubQuery_Multi_Language_02(7, 10013, "Отменить", "")
        Call SubQuery_Multi_Language_02(7, 10014, "Сервис/служба", "")
        Call SubQuery_Multi_Language_02(7, 10015, "Изменить режим", "")
        Call SubQuery_Multi_Language_02(7, 10016, "Разделить", "")
        Call SubQuery_Multi_Language_02(7, 10017, "Совместить / комбинировать", "")
        Call SubQuery_Multi_Language_02(7, 10018, "Заметка к позиции", "")
        Call SubQuery_Multi_Language_02(7, 10019, "Следующий", "")
        Call SubQuery_Multi_Language_02(7, 10020, "Чек", "")
        Call SubQuery_Multi_Language_02(7, 10021, "Недействительный счёт", "")
        Call SubQuery_Multi_Language_02(7, 10022, "Наличность", "")
        Call SubQuery_Multi_Language_02(7, 10023, "Сохранить", "")
        Call SubQuery_Multi_Language_02(7, 10024, "Рассчитаться / закрыть", "")

        Call SubQuery_Multi_Language_02(7, 10025, "Удалить ряд", "")
        Call SubQuery_Multi_Language_02(7, 10026, "Скидка", "")
        Call SubQuery_Multi_Language_02(7, 10027, "Распечатка счёта", "")
        Call SubQuery_Multi_Language_02(7, 10028, "Имя", "")
        Call SubQuery_Multi_Language_02(7, 10029, "Отчество", "")
        Call SubQuery_Multi_Language_02(7, 10030, "Фамилия", "")
        Call SubQuery_Multi_Language_02(7, 10031, "Фамилия", "")
        Call SubQuery_Multi_Language_02(7, 10032, "Номер телефона", "")
        Call SubQuery_Multi_Language_02(7, 10033, "Экран суммы возвратов", "")
        Call SubQuery_Multi_Language_02(7, 10034, "Требуется отчёт по наличности", "")
        Call SubQuery_Multi_Language_02(7, 10035, "Отображение ставки на экране продаж", "")
        Call SubQuery_Multi_Language_02(7, 10036, "Расчёт с кассиром", "")
        Call SubQuery_Multi_Language_02(7, 10037, "Код авторизации", "")
        Call SubQuery_Multi_Language_02(7, 10038, "Отпечатки пальцев", "")
        Call SubQuery_Multi_Language_02(7, 10039, "Статус", "")
        Call SubQuery_Multi_Language_02(7, 10040, "Местность/ место", "")
        Call SubQuery_Multi_Language_02(7, 10041, "Показать код", "")
        Call SubQuery_Multi_Language_02(7, 10042, "Добавить отпечатки пальцев", "")
        Call SubQuery_Multi_Language_02(7, 10043, "Новый", "")
        Call SubQuery_Multi_Language_02(7, 10044, "Изменить", "")
        Call SubQuery_Multi_Language_02(7, 10045, "Удалить", "")
        Call SubQuery_Multi_Language_02(7, 10046, "Применить", "")
        Call SubQuery_Multi_Language_02(7, 10047, "Заполнить/внести данные", "")
        Call SubQuery_Multi_Language_02(7, 10048, "Пользователи", "")
        Call SubQuery_Multi_Language_02(7, 10049, "Определить стандартные права пользователя", "")
        Call SubQuery_Multi_Language_02(7, 10050, "Процесс", "")
        Call SubQuery_Multi_Language_02(7, 10051, "Скопировать права пользователя из", "")
        Call SubQuery_Multi_Language_02(7, 10052, "В", "")
        Call SubQuery_Multi_Language_02(7, 10053, "Выбрать всё", "")
        Call SubQuery_Multi_Language_02(7, 10054, "Служба", "")
        Call SubQuery_Multi_Language_02(7, 10055, "Операция", "")
        Call SubQuery_Multi_Language_02(7, 10056, "Отчёт", "")

        ' The Russian calls from 90001 to 90028 mirror the Turkish range exactly, both with an
        ' empty English argument on every call.
        Call SubQuery_Multi_Language_02(7, 90001, "Валовой объём продаж", "")
        Call SubQuery_Multi_Language_02(7, 90002, "НДС", "")
        Call SubQuery_Multi_Language_02(7, 90003, "Чистый объём продажи", "")
        Call SubQuery_Multi_Language_02(7, 90004, "Краткое описание режима", "")
        Call SubQuery_Multi_Language_02(7, 90005, "Количество в", "")
        Call SubQuery_Multi_Language_02(7, 90006, "На вынос", "")
        Call SubQuery_Multi_Language_02(7, 90007, "Доставка", "")

        Call SubQuery_Multi_Language_02(7, 90008, "Итог", "")
        Call SubQuery_Multi_Language_02(7, 90009, "Неоплаченная сумма", "")
        Call SubQuery_Multi_Language_02(7, 90010, "Группы товаров", "")
        Call SubQuery_Multi_Language_02(7, 90011, "Возвраты", "")
        Call SubQuery_Multi_Language_02(7, 90012, "Сводка по платежам", "")
        Call SubQuery_Multi_Language_02(7, 90013, "Итог", "")
        Call SubQuery_Multi_Language_02(7, 90014, "Чистое количество", "")
        Call SubQuery_Multi_Language_02(7, 90015, "Итог по часам", "")
        Call SubQuery_Multi_Language_02(7, 90016, "Сводка по ассортименту", "")

        Call SubQuery_Multi_Language_02(7, 90017, "А=приход(без учёта налогов/скидок)", "")
        Call SubQuery_Multi_Language_02(7, 90018, "b=общая скидка", "")
        Call SubQuery_Multi_Language_02(7, 90019, "С=(А-В) Чистая сумма со скидкой", "")
        Call SubQuery_Multi_Language_02(7, 90020, "Сводка по платежам", "")
        Call SubQuery_Multi_Language_02(7, 90021, "Дефибриллятор(Дирхам)", "")
        Call SubQuery_Multi_Language_02(7, 90022, "Размер скидки", "")
        Call SubQuery_Multi_Language_02(7, 90023, "Аннулирование позиции(службы) после сохранения", "")
        Call SubQuery_Multi_Language_02(7, 90024, "Подсчёт после сохранения", "")
        Call SubQuery_Multi_Language_02(7, 90025, "Аннулирование позиции(службы) до сохранения", "")
        Call SubQuery_Multi_Language_02(7, 90026, "Подсчёт до сохранения", "")
        Call SubQuery_Multi_Language_02(7, 90027, "Вернуть позицию(после печати KOT)", "")
        ' This is the last Russian call and the last row written before the command and connection
        ' are released.
        Call SubQuery_Multi_Language_02(7, 90028, "Платёж/ чек детали", "")

        ' The command and the connection are class fields and are disposed only here, after the
        ' last Russian row. The connection string is set again at the top of this method, so a
        ' later call opens a new session with the same settings.
        mOleDBCommand.Dispose()
        ' Close comes before Dispose. No Try block surrounds the calls above, so these lines run
        ' only when every earlier call returns without raising an exception.
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

    End Sub

#End Region
End Class
