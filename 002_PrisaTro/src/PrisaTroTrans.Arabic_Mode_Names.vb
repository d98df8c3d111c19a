' Seeds the MODE_MASTER_Oth_lan table with translated names for mode codes 1 to 6, 100 to 107,
' 109, 125, 126 and 999. Insert_Language_mode_master_ARABIC writes the rows for language IDs 2 and
' 3 itself, building each INSERT as text and running it through ExecuteSQL. It hands the rows for
' language IDs 4 and 5 to SubQuery_Mode_Master_Multi_Language. Each mode code is handled as one
' group in the order 2, 3, 4, 5. The PrisaTro_General_Variables.M_MS_Access_Database flag decides
' only how each text literal is quoted.
Option Explicit On

Imports DormeFenLib001
Imports System.Data
Imports Newtonsoft.Json
Imports System.Drawing.Printing

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Writes one row per language per mode code, with no loop and no lookup. Every language, code
    ''' and name is a literal in the code, so adding a mode or a language means adding another block
    ''' in the same shape. Language 2 rows carry Arabic-script names and language 3 rows carry
    ''' Chinese-script names. Codes 125 and 126 have no rows for languages 2 and 3, and code 108
    ''' gets no row in any language.
    ''' </summary>
    Private Sub Insert_Language_mode_master_ARABIC()
        Dim i As Integer
        Dim ll_RowsetRows As Long
        Dim M_SQL As String
        Dim xml_str As String
        Dim Err_Descrip As String
        Dim M_DataSet As New DataSet
        ' i is set once and never changed, so every block that appends i writes Language_ID 2.
        ' Language 3 is typed straight into its own blocks instead.
        i = 2
        M_SQL = ""
        xml_str = ""
        ' Err_Descrip is passed to every ExecuteSQL call and reused for each one. The method never
        ' reads it back.
        Err_Descrip = ""

        ' Each statement has the form insert into MODE_MASTER_Oth_lan
        ' (Language_ID,MODE_CODE,MODE_NAME) values( <language>,<code>,<name>). M_SQL is
        ' reassigned, not appended to, at the start of each block, so no text carries over from
        ' the previous statement.
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        ' Appending the Integer i with & turns it into its decimal text. With i = 2 the statement
        ' so far ends in "values( 2", and the next line makes it "values( 2,1".
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",1"
        ' The Access path writes a plain quoted literal, and the other path adds an N prefix so
        ' the server treats the literal as Unicode (national character) text. Without the prefix,
        ' a server that is not Access could store these non-Latin names through a non-Unicode code
        ' page and lose characters.
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            ' Names go straight between single quotes, so any new name must not contain an
            ' unescaped apostrophe, or the statement text is cut short and fails to parse.
            M_SQL = M_SQL & ",'طلبات داخلية'"
        Else
            M_SQL = M_SQL & ",N'طلبات داخلية'"
        End If
        ' The closing parenthesis completes the statement. On the non-Access path the full text
        ' for this block reads insert into MODE_MASTER_Oth_lan (Language_ID,MODE_CODE,MODE_NAME)
        ' values( 2,1,N'…').
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        ' Language ID and mode code are written together as one literal here ("3,1"), not taken
        ' from i. This gives the language 3 row for code 1.
        M_SQL = M_SQL & "3,1"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'堂吃'"
        Else
            M_SQL = M_SQL & ",N'堂吃'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        ' Languages 4 and 5 go through the helper, which takes the language ID, the mode code and
        ' the raw name. Any quoting and Access handling for these rows happens inside that helper,
        ' not in this method.
        SubQuery_Mode_Master_Multi_Language(4, 1, "ડાઈન -ઇન ક્લબ")
        SubQuery_Mode_Master_Multi_Language(5, 1, "डाईन-इन क्लब")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        ' Only the mode code changes from block to block; the language value still comes from i.
        ' The second number in each values list must match the code used in the language 3 block
        ' and the helper calls that follow.
        M_SQL = M_SQL & ",2"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'استقبال'"
        Else
            M_SQL = M_SQL & ",N'استقبال'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,2"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'打包'"
        Else
            M_SQL = M_SQL & ",N'打包'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 2, "પાર્સલ")
        SubQuery_Mode_Master_Multi_Language(5, 2, "पार्सल")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",3"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'توصيلات خارجية'"
        Else
            M_SQL = M_SQL & ",N'توصيلات خارجية'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,3"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'外卖'"
        Else
            M_SQL = M_SQL & ",N'外卖'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 3, "ડીલીવરી")
        SubQuery_Mode_Master_Multi_Language(5, 3, "डिलीवरी")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",4"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'طلبات خاصة'"
        Else
            M_SQL = M_SQL & ",N'طلبات خاصة'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,4"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'公司促销'"
        Else
            M_SQL = M_SQL & ",N'公司促销'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 4, "કોર્પોરેટ સેલ")
        SubQuery_Mode_Master_Multi_Language(5, 4, "कोर्पोरेट सेल")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",5"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'طلبات المركبات'"
        Else
            M_SQL = M_SQL & ",N'طلبات المركبات'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,5"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'驾车通过'"
        Else
            M_SQL = M_SQL & ",N'驾车通过'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 5, "ડ્રાઈવ થ્રુ")
        SubQuery_Mode_Master_Multi_Language(5, 5, "ड्राइव थ्रू")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",6"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'موظفيين'"
        Else
            M_SQL = M_SQL & ",N'موظفيين'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,6"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'员工'"
        Else
            M_SQL = M_SQL & ",N'员工'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 6, "સ્ટાફ")
        SubQuery_Mode_Master_Multi_Language(5, 6, "स्टाफ")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        ' Mode codes jump from 6 to 100 here. Codes 100 and up are written with the same
        ' four-language pattern as 1 to 6.
        M_SQL = M_SQL & ",100"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'تسوية'"
        Else
            M_SQL = M_SQL & ",N'تسوية'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,100"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'打发票'"
        Else
            M_SQL = M_SQL & ",N'打发票'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 100, "સેટલ")
        SubQuery_Mode_Master_Multi_Language(5, 100, "सेटल")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",101"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'تسجيل دخول'"
        Else
            M_SQL = M_SQL & ",N'تسجيل دخول'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,101"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'早晨金额'"
        Else
            M_SQL = M_SQL & ",N'早晨金额'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        ' The names for codes 101 and 102 in languages 4 and 5 are nearly the same text. The 101
        ' name has a space after the slash and the 102 name does not, so the two rows are not
        ' byte-identical.
        SubQuery_Mode_Master_Multi_Language(4, 101, "કેશિયર ઇન/ કેશિયર આઉટ")
        SubQuery_Mode_Master_Multi_Language(5, 101, "केशियर इन/ केशियर आउट")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",102"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'اغلاق صندوق الاموال'"
        Else
            M_SQL = M_SQL & ",N'اغلاق صندوق الاموال'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,102"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'下班金额'"
        Else
            M_SQL = M_SQL & ",N'下班金额'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 102, "કેશિયર ઇન/કેશિયર આઉટ")
        SubQuery_Mode_Master_Multi_Language(5, 102, "केशियर इन/केशियर आउट")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",103"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'التقرير'"
        Else
            M_SQL = M_SQL & ",N'التقرير'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,103"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            ' This literal keeps its inner runs of spaces and its trailing space, and they are
            ' stored exactly as written. Any code that compares MODE_NAME values must allow for
            ' that padding.
            M_SQL = M_SQL & ",'设置 项目   报告 '"
        Else
            M_SQL = M_SQL & ",N'设置 项目   报告 '"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 103, "સેટઅપ માસ્ટર એન્ડ રીપોર્ટ")
        SubQuery_Mode_Master_Multi_Language(5, 103, "सेटअप मास्टर एंड रिपोर्ट्स")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",104"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'تنزيل محتويات البرنامج'"
        Else
            M_SQL = M_SQL & ",N'تنزيل محتويات البرنامج'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,104"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'后台 下载'"
        Else
            M_SQL = M_SQL & ",N'后台 下载'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 104, "બેક ઓફીસ માંથી ડાઉનલોડ")
        SubQuery_Mode_Master_Multi_Language(5, 104, "बेक ऑफिस से डाऊनलोड")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",105"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'دفع/إيصال'"
        Else
            M_SQL = M_SQL & ",N'دفع/إيصال'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,105"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'收据 发票'"
        Else
            M_SQL = M_SQL & ",N'收据 发票'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 105, "પેમેન્ટ/રીસીપ્ટ")
        SubQuery_Mode_Master_Multi_Language(5, 105, "पेमेंट/रिसीप्ट")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",106"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'جدول مواعيد'"
        Else
            M_SQL = M_SQL & ",N'جدول مواعيد'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,106"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'预约'"
        Else
            M_SQL = M_SQL & ",N'预约'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 106, "એપોઇન્ટ. શીડ્યુલ")
        SubQuery_Mode_Master_Multi_Language(5, 106, "अपोइन्ट. शिड्यूल")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",107"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'اغلاق الجهاز'"
        Else
            M_SQL = M_SQL & ",N'اغلاق الجهاز'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,107"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'关闭电脑'"
        Else
            M_SQL = M_SQL & ",N'关闭电脑'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 107, "શટડાઉન કમ્પ્યુટર")
        SubQuery_Mode_Master_Multi_Language(5, 107, "शटडाउन कम्प्युटर")
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        ' The code moves from 107 to 109, so no language gets a row for code 108 from this method.
        M_SQL = M_SQL & ",109"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'اخفاء البرنامج'"
        Else
            M_SQL = M_SQL & ",N'اخفاء البرنامج'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & "3,109"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'隐藏程序'"
        Else
            M_SQL = M_SQL & ",N'隐藏程序'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        SubQuery_Mode_Master_Multi_Language(4, 109, "હાઈડ પ્રોગ્રામ")
        SubQuery_Mode_Master_Multi_Language(5, 109, "हाइड प्रोग्राम")
        ' Codes 125 and 126 are written only for languages 4 and 5, through the helper. Looking up
        ' these codes for language 2 or 3 finds no row inserted here.
        SubQuery_Mode_Master_Multi_Language(4, 125, "ડિસ્કાઉન્ટ ઓન બીલ")
        SubQuery_Mode_Master_Multi_Language(5, 125, "डिस्काउंट ओं बिल")
        SubQuery_Mode_Master_Multi_Language(4, 126, "રી-ઓપન સેટલેડ બીલ")
        SubQuery_Mode_Master_Multi_Language(5, 126, "री-ओपन सेटलेड बिल")
        ' Code 999 is the last group and follows the same order: language 2 through i, language 3
        ' as a literal, then the helper for 4 and 5.
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        M_SQL = M_SQL & i
        M_SQL = M_SQL & ",999"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'اغلاق البرنامج'"
        Else
            M_SQL = M_SQL & ",N'اغلاق البرنامج'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        M_SQL = "insert into MODE_MASTER_Oth_lan "
        M_SQL = M_SQL & "(Language_ID,MODE_CODE,MODE_NAME)"
        M_SQL = M_SQL & " values( "
        ' As in every other language 3 block, the language ID and code 999 are joined into one
        ' literal ("3,999") instead of being built from variables.
        M_SQL = M_SQL & "3,999"
        If PrisaTro_General_Variables.M_MS_Access_Database Then
            M_SQL = M_SQL & ",'推出系统'"
        Else
            M_SQL = M_SQL & ",N'推出系统'"
        End If
        M_SQL = M_SQL & ")"
        ExecuteSQL(M_SQL, Err_Descrip)
        ' The language 4 name for code 999 ends with a space, and it is passed to the helper
        ' unchanged, while the language 5 name has none. Any trimming would have to happen in the
        ' helper or in the code that reads the row.
        SubQuery_Mode_Master_Multi_Language(4, 999, "પ્રોગ્રામ ની બહાર ")
        SubQuery_Mode_Master_Multi_Language(5, 999, "प्रोग्राम से बहार")

    End Sub

End Class
