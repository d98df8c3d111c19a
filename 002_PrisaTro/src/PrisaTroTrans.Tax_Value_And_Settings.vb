' Partial class members that keep invoice totals, company-master settings and some database setup
' in step with the database. Invoice totals are recomputed from the lines in FI_GIISFTR and
' written to the FI_GIISHEAD header, rounded to the company master's Rate_Decimal. Other members
' read single values from FI_Company_MASTER, or format a reference number with the invoice prefix,
' suffix and length stored there. A shared routine loads connection settings from POS.ini into
' shared fields and may replace them with a cloud row found by a login kept in the user's
' settings. The category save opens the class connection, runs its checks and statements inside a
' transaction, and commits or rolls back.
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports DormeFenLib001
Partial Public Class PrisaTroTrans

#Region "Update Tax on modify rate or qty"
    'Update Tax on modify rate or qty
    Private Function Update_Tax_Module_Invoice_Value(ByVal X_Ref_No As Long, ByRef X_Return_Error As String)

        ' Recomputes the invoice header totals from its lines in two passes: first the tax and
        ' with/without-tax totals, then gross and net. It returns False with X_Return_Error only
        ' when the line read, the first header update or the gross/net line read fails.
        Dim l_DS As New DataSet
        Dim mQry As String = ""
        Dim mError As String = ""
        Dim I As Integer = 0
        ' Working totals for the first pass. Each per-line product is rounded to 5 places and each
        ' running sum is rounded to 5 places again, so only the final values get the company
        ' rounding.
        Dim mTemp_Gross_Amount As Double = 0
        Dim mTemp_Disc_Amt As Double = 0
        Dim mTemp_Tax_Amt As Double = 0
        Dim mTemp_Tax_Amt1 As Double = 0
        Dim mTemp_Tax_Amt2 As Double = 0
        Dim mTemp_Tax_Col1_AMT As Double = 0
        Dim mTemp_Tax_Col2_AMT As Double = 0

        Dim mDataSet As New DataSet
        Dim mTemp_INV_Amount As Double = 0
        Dim mTemp_INV_Amount_WO_TAX As Double = 0
        Dim mTemp_INV_Amount_WT_TAX As Double = 0
        Dim mTemp_Rate_Decimal As Double = 0
        ' The default of 2 is overwritten from the company master; this count of decimals is used
        ' for every figure written to the header.
        Dim mRateDecimal As Short = 2

        '*******This Code is used to find the number of decimal places
        '*******That user wants in the company master
        mQry = "select Rate_Decimal from FI_Company_MASTER "
        ' Only row 0 of the company master is read, so with several company rows the first one
        ' returned decides the rounding.
        l_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mError, True)
        mRateDecimal = l_DS.Tables(0).Rows(0).Item(0).ToString.Trim

        '******find the tax amount collected at the shop floor and update the column in
        '******giishead table
        mQry = "select record_no,Qty"
        mQry = mQry & ",Rate_WOT"
        mQry = mQry & ",TAX1_RAmt"
        mQry = mQry & ",TAX2_RAmt"
        mQry = mQry & ",Rate_WTT"
        mQry = mQry & ",MC_AMT"
        mQry = mQry & " from FI_GIISFTR "
        mQry = mQry & " WHERE REF_NO = " & X_Ref_No
        ' Lines are selected only by REF_NO, the same key both header updates use. A reference
        ' with no lines leaves every total at zero, and the header is still updated with those
        ' zeros.
        l_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mError, True)
        If mError.Trim <> "" Then
            X_Return_Error = mError
            Return False
        End If
        For I = 0 To l_DS.Tables(0).Rows.Count - 1
            ' TAX_AMOUNT collects both per-unit taxes times quantity, over this line and the next.
            ' Val turns a blank or non-numeric field into 0, so such a field adds nothing.
            ' Example: TAX1_RAmt 1.25, TAX2_RAmt 0.75 and Qty 4 add 5 and then 3, 8 in all.
            mTemp_Tax_Amt = System.Math.Round(mTemp_Tax_Amt + System.Math.Round((Val(l_DS.Tables(0).Rows(I).Item("TAX1_RAmt").ToString.Trim) * Val(l_DS.Tables(0).Rows(I).Item("Qty").ToString.Trim)), 5), 5)
            mTemp_Tax_Amt = System.Math.Round(mTemp_Tax_Amt + System.Math.Round((Val(l_DS.Tables(0).Rows(I).Item("TAX2_RAmt").ToString.Trim) * Val(l_DS.Tables(0).Rows(I).Item("Qty").ToString.Trim)), 5), 5)

            ' The same products are kept apart per tax column, so before final rounding
            ' TAX1_AMOUNT plus TAX2_AMOUNT equals TAX_AMOUNT; in the example above they get 5 and
            ' 3.
            mTemp_Tax_Col1_AMT = System.Math.Round(mTemp_Tax_Col1_AMT + System.Math.Round((Val(l_DS.Tables(0).Rows(I).Item("TAX1_RAmt").ToString.Trim) * Val(l_DS.Tables(0).Rows(I).Item("Qty").ToString.Trim)), 5), 5)
            mTemp_Tax_Col2_AMT = System.Math.Round(mTemp_Tax_Col2_AMT + System.Math.Round((Val(l_DS.Tables(0).Rows(I).Item("TAX2_RAmt").ToString.Trim) * Val(l_DS.Tables(0).Rows(I).Item("Qty").ToString.Trim)), 5), 5)

            ' Without-tax and with-tax values use Rate_WOT and Rate_WTT times quantity. For
            ' example, Rate_WOT 10 and Rate_WTT 12 with Qty 4 add 40 and 48.
            mTemp_INV_Amount_WO_TAX = System.Math.Round(mTemp_INV_Amount_WO_TAX + System.Math.Round((Val(l_DS.Tables(0).Rows(I).Item("Rate_WOT").ToString.Trim) * Val(l_DS.Tables(0).Rows(I).Item("Qty").ToString.Trim)), 5), 5)
            mTemp_INV_Amount_WT_TAX = System.Math.Round(mTemp_INV_Amount_WT_TAX + System.Math.Round((Val(l_DS.Tables(0).Rows(I).Item("Rate_WTT").ToString.Trim) * Val(l_DS.Tables(0).Rows(I).Item("Qty").ToString.Trim)), 5), 5)
            ' A non-null MC_AMT times quantity is added once to the without-tax value and once to
            ' the with-tax value. A null MC_AMT adds nothing to either.
            If IsDBNull(l_DS.Tables(0).Rows(I).Item("MC_AMT")) = False Then
                mTemp_INV_Amount_WO_TAX = System.Math.Round(mTemp_INV_Amount_WO_TAX + System.Math.Round(Val(l_DS.Tables(0).Rows(I).Item("MC_AMT").ToString.Trim * Val(l_DS.Tables(0).Rows(I).Item("Qty").ToString.Trim)), 5), 5)

                mTemp_INV_Amount_WT_TAX = System.Math.Round(mTemp_INV_Amount_WT_TAX + System.Math.Round(Val(l_DS.Tables(0).Rows(I).Item("MC_AMT").ToString.Trim * Val(l_DS.Tables(0).Rows(I).Item("Qty").ToString.Trim)), 5), 5)
            End If
        Next I
        ' Final rounding uses Math.Round's default rule, where ties go to the even digit. With 2
        ' decimals, 12.34567 becomes 12.35 and 0.125 becomes 0.12.
        mTemp_Tax_Col1_AMT = System.Math.Round(mTemp_Tax_Col1_AMT, mRateDecimal)
        mTemp_Tax_Col2_AMT = System.Math.Round(mTemp_Tax_Col2_AMT, mRateDecimal)
        mTemp_Tax_Amt = System.Math.Round(mTemp_Tax_Amt, mRateDecimal)
        mTemp_INV_Amount_WO_TAX = System.Math.Round(mTemp_INV_Amount_WO_TAX, mRateDecimal)
        mTemp_INV_Amount_WT_TAX = System.Math.Round(mTemp_INV_Amount_WT_TAX, mRateDecimal)

        ' The Double values are joined into the SQL text with the default string conversion, so
        ' the written figures follow the current culture's number format.
        mQry = "update FI_GIISHEAD SET "
        mQry = mQry & " TAX_AMOUNT = " & mTemp_Tax_Amt
        mQry = mQry & ",TAX1_AMOUNT = " & mTemp_Tax_Col1_AMT
        mQry = mQry & ",TAX2_AMOUNT = " & mTemp_Tax_Col2_AMT
        mQry = mQry & ",INV_Amount_WO_TAX=" & mTemp_INV_Amount_WO_TAX
        mQry = mQry & ",INV_Amount_WT_TAX=" & mTemp_INV_Amount_WT_TAX
        mQry = mQry & " WHERE REF_NO = " & X_Ref_No
        ExecuteSQL_Current_Session_NEW(mQry, mError)

        '******Find the net amount payable by the customer to be updated in the giishead table in the
        '******net_amount column 

        If mError.Trim <> "" Then
            X_Return_Error = mError
            Return False
        End If

        ' In the second pass, the join on ref_no returns rows only for lines whose header row
        ' exists. Lines without a header are left out of gross and net.
        mQry = "select "
        mQry = mQry & " qty"
        mQry = mQry & ",rate"
        mQry = mQry & ",Gross_Amount"
        mQry = mQry & ",Discount_Amount"
        mQry = mQry & ",TAX1_RAmt"
        mQry = mQry & ",TAX2_RAmt "
        mQry = mQry & ",TAX_Price_Mode"
        mQry = mQry & " from FI_giisftr a "
        mQry = mQry & ",FI_giishead b "
        mQry = mQry & " where a.ref_no = b.ref_no"
        mQry = mQry & " and a.ref_no = " & X_Ref_No

        mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mError, True)
        If mError.Trim <> "" Then
            X_Return_Error = mError
            Return False
        End If

        ' Gross adds Qty times Rate for every returned row. Tax is added only in the branch below.
        For mRowCtr As Short = 0 To mDataSet.Tables(0).Rows.Count - 1
            mTemp_INV_Amount = mTemp_INV_Amount + Val(Val(mDataSet.Tables(0).Rows(mRowCtr).Item("Qty").ToString.Trim) * Val(mDataSet.Tables(0).Rows(mRowCtr).Item("Rate").ToString.Trim))
            ' Only a mode that equals Exclusive exactly after trimming, including case, also adds
            ' both per-unit taxes times quantity. Example: Qty 2, Rate 50, TAX1_RAmt 4.5 and
            ' TAX2_RAmt 0 give 100 + 9 = 109 when Exclusive, and 100 in any other mode.
            If mDataSet.Tables(0).Rows(mRowCtr).Item("TAX_Price_Mode").ToString.Trim = "Exclusive" Then
                mTemp_INV_Amount = mTemp_INV_Amount + Val(Val(mDataSet.Tables(0).Rows(mRowCtr).Item("Qty").ToString.Trim) * Val(mDataSet.Tables(0).Rows(mRowCtr).Item("TAX1_RAmt").ToString.Trim))
                mTemp_INV_Amount = mTemp_INV_Amount + Val(Val(mDataSet.Tables(0).Rows(mRowCtr).Item("Qty").ToString.Trim) * Val(mDataSet.Tables(0).Rows(mRowCtr).Item("TAX2_RAmt").ToString.Trim))
            End If
        Next
        ' Net is gross minus the Discount_Amount of the first row, taken once rather than per
        ' line. Continuing the example, a discount of 10 gives 109 - 10 = 99. With no rows, both
        ' gross and net stay 0.
        If mDataSet.Tables(0).Rows.Count > 0 Then
            mTemp_Rate_Decimal = mTemp_INV_Amount - Val(mDataSet.Tables(0).Rows(0).Item("Discount_Amount").ToString.Trim)
        End If

        ' Net comes from the unrounded gross and is then rounded on its own. As a result,
        ' Gross_Amount minus Net_Amount can differ from the discount in the last decimal.
        mTemp_INV_Amount = System.Math.Round(mTemp_INV_Amount, mRateDecimal)
        mTemp_Rate_Decimal = System.Math.Round(mTemp_Rate_Decimal, mRateDecimal)

        mQry = "update FI_giishead set Gross_Amount =" & mTemp_INV_Amount
        mQry = mQry & ",Net_Amount =" & mTemp_Rate_Decimal
        mQry = mQry & " where ref_no = " & X_Ref_No
        ExecuteSQL_Current_Session_NEW(mQry, mError)

        Return True
    End Function
#End Region

#Region "Get TAX_Country"
    'Get TAX_Country
    Function M_Get_TAX_Country() As String
        'Purpose   : Function will get TAX_Country from company master
        Dim mQry As String = ""
        Dim mError As String = ""
        Dim l_Ds As New DataSet : Dim mTax_Country As String = ""


        ' Only the read and its row check are inside the try. Any exception raised here, including
        ' the thrown Record not found, is shown in a modal dialog, and the caller gets an empty
        ' string. A blank TAX_Country gives the same empty string.
        Try
            mQry = "select TAX_Country from FI_Company_MASTER"
            l_Ds = GetDataSet(mQry, mError, "")
            If l_Ds.Tables(0).Rows.Count = 0 Then Throw New Exception("Record not found")
        Catch ex As Exception
            Dim l_Msgbox As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            l_Msgbox.ShowDialog() : l_Msgbox.Dispose()
            Return ""
        End Try

        ' With several company-master rows, the first one returned is used.
        mTax_Country = l_Ds.Tables(0).Rows(0).Item(0).ToString.Trim
        l_Ds.Dispose() : l_Ds = Nothing
        Return mTax_Country
    End Function
#End Region

#Region "Get Loc_Code"
    'Get Loc_Code
    Function M_Get_Loc_Code() As String
        'Purpose   : Function will get LOC_CODE from company master
        Dim mQry As String = ""
        Dim mError As String = ""
        Dim l_Ds As New DataSet : Dim mLoc_Code As String = ""


        ' This follows the M_Get_TAX_Country pattern: a failure inside the try shows a dialog and
        ' returns an empty string, the same as a blank LOC_CODE.
        Try
            mQry = "select LOC_CODE from fi_company_master"
            l_Ds = GetDataSet(mQry, mError, "")
            If l_Ds.Tables(0).Rows.Count = 0 Then Throw New Exception("Record not found")
        Catch ex As Exception
            Dim l_Msgbox As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            l_Msgbox.ShowDialog() : l_Msgbox.Dispose()
            Return ""
        End Try

        mLoc_Code = l_Ds.Tables(0).Rows(0).Item(0).ToString.Trim
        l_Ds.Dispose() : l_Ds = Nothing
        Return mLoc_Code
    End Function
#End Region


#Region "Hotel Accounting"

#Region "Building, Floor and Rooms tables added 09-04-2015"
    ''' <summary>
    ''' Creates the hotel room schema: buildings, floors, room types and rooms, with keys, unique
    ''' indexes and foreign keys, and seeds building 1. Every statement reuses mError and nothing
    ''' reads it, so each statement runs whatever the one before returned. The function returns an
    ''' empty string in every case.
    ''' </summary>
    Public Function CommonUpdate_Hotel_Table_Creation()
        Dim mQry As String = ""
        Dim mError As String = ""

        mQry = "create table HI_Building_Master"
        mQry = mQry & "("
        mQry = mQry & " Build_ID int not null"
        mQry = mQry & ",Build_Name varchar(100)"
        mQry = mQry & ", Constraint PK_Build_Id primary key(Build_ID)"
        mQry = mQry & ")"
        ExecuteSQL(mQry, mError)
        mQry = "CREATE UNIQUE INDEX IDX_HI_Building_Master_Build_Name ON HI_Building_Master(Build_Name) "
        ExecuteSQL(mQry, mError)

        ' The seed gives building ID 1, so floors and rooms can refer to a building at once. If ID
        ' 1 already exists, the primary key rejects this insert.
        mQry = "insert into HI_Building_Master(Build_ID,Build_Name)"
        mQry = mQry & " values("
        mQry = mQry & "1,'Building Name'"
        mQry = mQry & ")"
        ExecuteSQL(mQry, mError)

        mQry = "create table HI_Floor_Master"
        mQry = mQry & "("
        mQry = mQry & " Build_ID int not null"
        mQry = mQry & ",Floor_ID int not null"
        mQry = mQry & ",Floor_Name varchar(40)"
        ' Floor_ID alone is the primary key, so floor IDs are unique across all buildings. The two
        ' Build_ID indexes below add per-building uniqueness of floor names.
        mQry = mQry & ", Constraint PK_Floor_Master primary key(Floor_ID)"
        mQry = mQry & ")"
        ExecuteSQL(mQry, mError)
        mQry = "CREATE UNIQUE INDEX IDX_HI_Floor_Master_Build_ID_Floor_ID ON HI_Floor_Master(Build_ID,Floor_ID) "
        ExecuteSQL(mQry, mError)
        mQry = "CREATE UNIQUE INDEX IDX_HI_Floor_Master_Build_ID_Floor_Name ON HI_Floor_Master(Build_ID,Floor_Name) "
        ExecuteSQL(mQry, mError)
        ' REFERENCES without a column list points at the building table's primary key Build_ID, so
        ' the building table must be created before this statement.
        mQry = "Alter table HI_Floor_Master ADD Constraint FK_HI_Floor_Master_Build_ID FOREIGN KEY(Build_ID) REFERENCES HI_Building_Master"
        ExecuteSQL(mQry, mError)

        mQry = "create table HI_Room_Type_Master"
        mQry = mQry & "("
        mQry = mQry & " Room_Type_ID int not null"
        mQry = mQry & ",Room_Type_Name varchar(40)"
        mQry = mQry & ", Constraint PK_HI_Room_Type_Master Primary key(Room_Type_ID)"
        mQry = mQry & ")"
        ExecuteSQL(mQry, mError)
        mQry = "CREATE UNIQUE INDEX IDX_HI_Room_Type_Master_Room_Type_Name ON HI_Room_Type_Master(Room_Type_Name) "
        ExecuteSQL(mQry, mError)

        mQry = "create table HI_Room_Master"
        mQry = mQry & "("
        mQry = mQry & " Build_ID int not null"
        mQry = mQry & ",Room_ID int not null"
        mQry = mQry & ",Floor_ID int not null"
        mQry = mQry & ",Room_Type_ID int not null"
        mQry = mQry & ",Room_No varchar(40) not null"
        mQry = mQry & ",Check_In varchar(1)"
        mQry = mQry & ",Check_In_DateTime datetime"
        mQry = mQry & ",Check_out_DateTime datetime"
        mQry = mQry & ",CustomerID int"
        mQry = mQry & ",DND Varchar(1)"
        mQry = mQry & ",DND_DateTime datetime"
        mQry = mQry & ",MUR Varchar(1)"
        mQry = mQry & ",MUR_DateTime datetime"
        ' Rooms are keyed by building and room ID. Check_In, DND and MUR are one-character flags,
        ' each stored with matching datetime columns.
        mQry = mQry & ",Constraint PK_Room_Master primary key(Build_ID,Room_ID)"
        mQry = mQry & ")"
        ExecuteSQL(mQry, mError)
        mQry = "CREATE UNIQUE INDEX IDX_HI_Room_Master_Room_No ON HI_Room_Master(Room_ID,Room_No) "
        ExecuteSQL(mQry, mError)
        ' The three room foreign keys depend on the building, floor and room type tables created
        ' above, so this order of statements matters.
        mQry = "Alter table HI_Room_Master ADD Constraint FK_HI_Room_Master_Room_Build_ID FOREIGN KEY(Build_ID) REFERENCES HI_Building_Master"
        ExecuteSQL(mQry, mError)
        mQry = "Alter table HI_Room_Master ADD Constraint FK_HI_Room_Master_Room_Floor_ID FOREIGN KEY(Floor_ID) REFERENCES HI_Floor_Master"
        ExecuteSQL(mQry, mError)
        mQry = "Alter table HI_Room_Master ADD Constraint FK_HI_Room_Master_Room_Room_Type_ID FOREIGN KEY(Room_Type_ID) REFERENCES HI_Room_Type_Master"
        ExecuteSQL(mQry, mError)


        Return ""
    End Function
#End Region

#End Region

#Region "Convert Ref No To Ref_No_PS"
    'Convert Ref No To Ref_No_PS
    Function Convert_Ref_No_to_Ref_No_PS(ByVal x_Ref_no As Long, ByVal X_From As String) As String
        'Purpose   : Convert ref no to ref no with prefix and subfix
        Dim pQry As String = ""
        Dim pError As String = ""
        Dim pDs As New DataSet
        Dim mRef_No_PS As String = ""

        ' All three formatting settings come from the first row of the company master.
        pQry = "select invoice_pre_fix,invoice_sub_fix,invoice_length from FI_Company_MASTER"
        ' When X_From is exactly Current, the read uses the current-session call; any other value
        ' uses GetDataSet.
        If X_From = "Current" Then
            pDs = GetDataSet_FROM_CURRENT_SESSION_NEW(pQry, pError, True)
        Else
            pDs = GetDataSet(pQry, pError, "")
        End If
        ' An error text, a missing data set or no rows all fall back to the plain reference
        ' number, with no padding, prefix or suffix.
        If pError.Trim <> "" Then Return x_Ref_no.ToString.Trim
        If (pDs Is Nothing) = True Then
            Return x_Ref_no.ToString.Trim
        End If

        If pDs.Tables(0).Rows.Count = 0 Then
            Return x_Ref_no.ToString.Trim
        End If

        If Val(pDs.Tables(0).Rows(0).Item("invoice_length").ToString.Trim) > 0 Then
            ' Ten zeros are put in front of the number and Right keeps the last invoice_length
            ' characters. For example, ref 45 with length 6 gives 000045. A number longer than the
            ' length keeps only its last digits, so 12345678 with length 6 gives 345678.
            mRef_No_PS = Right("0000000000" & x_Ref_no.ToString.Trim, Val(pDs.Tables(0).Rows(0).Item("invoice_length").ToString.Trim))
        Else
            ' A blank, zero or negative invoice_length uses 7 digits, so ref 45 gives 0000045.
            mRef_No_PS = Right("0000000000" & x_Ref_no.ToString.Trim, 7)
        End If

        ' The prefix and suffix are trimmed and added only when they are not blank. With prefix
        ' INV and suffix /A, 000045 becomes INV000045/A.
        If pDs.Tables(0).Rows(0).Item("invoice_pre_fix").ToString.Trim <> "" Then
            mRef_No_PS = pDs.Tables(0).Rows(0).Item("invoice_pre_fix").ToString.Trim & mRef_No_PS.Trim
        End If
        If pDs.Tables(0).Rows(0).Item("invoice_sub_fix").ToString.Trim <> "" Then
            mRef_No_PS = mRef_No_PS.Trim & pDs.Tables(0).Rows(0).Item("invoice_sub_fix").ToString.Trim
        End If

        If mRef_No_PS.Trim = "" Then
            mRef_No_PS = x_Ref_no.ToString.Trim
        End If

        pDs.Dispose()
        pQry = Nothing
        Return mRef_No_PS
    End Function

#End Region

#Region "Set System Cfg from POS ini file"

    'Set System Cfg from POS ini file 
    Public Shared Sub SystemCfg_FromPOSINI()

        'Purpose : Set System Cfg from POS ini file
        Dim mQry As String = ""
        Dim mError As String = ""
        Dim mString As String = ""
        Dim mFilePath As String = ""
        Dim mIniFileStringList() As String
        Dim lineItem As Integer
        Dim mIniFileString As String = ""


        ' POS.ini is looked for in the application directory. Without it the sub returns, and
        ' every shared setting keeps its current value.
        mFilePath = My.Application.Info.DirectoryPath & "\POS.ini"
        If File.Exists(mFilePath) = False Then
            Exit Sub
        End If
        Dim S As IO.FileStream
        S = File.Open(mFilePath, FileMode.Open, FileAccess.Read)
        ' VB array bounds are inclusive, so B holds 1025 bytes. Each chunk is decoded as UTF-8 and
        ' appended until Read returns 0.
        Dim B(1024) As Byte
        Dim mReadCount As Integer

        Dim temp As UTF8Encoding = New UTF8Encoding(True)
        mReadCount = S.Read(B, 0, B.Length)
        While (mReadCount > 0)
            mIniFileString = mIniFileString & (temp.GetString(B, 0, mReadCount))
            mReadCount = S.Read(B, 0, B.Length)
        End While
        S.Close()
        ' Lines are split only on CR LF. A file with bare LF line ends arrives as a single line.
        mIniFileStringList = Split(mIniFileString, vbCrLf)

        For lineItem = 0 To mIniFileStringList.Count - 1
            ' Each line is trimmed and upper-cased before matching, so keys match in any case. The
            ' SQL user, SQL password and server values cut from mString are therefore upper-case
            ' too. A line starting with an apostrophe is skipped.
            mString = mIniFileStringList(lineItem).Trim.ToUpper
            If Len(Trim(mString)) > 0 Then
                If Mid(mString, 1, 1) <> "'" Then
                    ' Keys are matched as prefixes. The key text, every = and every ; are then
                    ' stripped from the rest, including any inside the value. Example: Sql User =
                    ' posuser; gives POSUSER. A blank result leaves M_SQL_User unchanged.
                    If Left(UCase(mString), Len("SQL User")) = "SQL USER" Then
                        mString = Replace(UCase(mString), "SQL USER", "")
                        mString = Replace(mString, "=", "")
                        mString = Replace(mString, ";", "")
                        mString = Trim(mString)
                        If mString.Trim <> "" Then
                            M_SQL_User = mString.Trim
                        End If
                    End If

                    If Left(UCase(mString), Len("SQL Password")) = "SQL PASSWORD" Then
                        mString = Replace(UCase(mString), "SQL PASSWORD", "")
                        mString = Replace(mString, "=", "")
                        mString = Replace(mString, ";", "")
                        mString = Trim(mString)
                        If mString.Trim <> "" Then
                            ' The password goes through PassWord_Against_Policy before it is
                            ' stored. A blank value leaves M_SQL_Password unchanged.
                            M_SQL_Password = PassWord_Against_Policy(mString.Trim)
                        End If
                    End If
                    If Left(UCase(mString), Len("SERVER NAME")) = "SERVER NAME" Then
                        mString = Replace(UCase(mString), "SERVER NAME", "")
                        mString = Replace(mString, "=", "")
                        mString = Replace(mString, ";", "")
                        mString = Trim(mString)
                        ' Unlike the user and password keys, a blank SERVER NAME value still
                        ' overwrites M_IXBEVO_SQL_SERVER_NAME with an empty string.
                        M_IXBEVO_SQL_SERVER_NAME = mString.Trim.ToUpper
                    End If
                    If Left(UCase(mString), Len("EVVOTIA SERVER")) = "EVVOTIA SERVER" Then
                        mString = Replace(UCase(mString), "EVVOTIA SERVER", "")
                        mString = Replace(mString, "=", "")
                        mString = Replace(mString, ";", "")
                        ' This value is kept only when it is not blank. After the loop, the server
                        ' name is compared with it.
                        If mString.Trim <> "" Then M_Report_Entry_Server_Name = mString.Trim
                    End If
                    ' Logins and passwords are taken after the first "=" as written, not upper-cased.
                    If Left(mString, Len("EVVOTIA DB USER")) = "EVVOTIA DB USER" Then M_Report_Entry_DB_User = Mid(mIniFileStringList(lineItem), InStr(mIniFileStringList(lineItem), "=") + 1).Trim
                    ' If a line has no =, InStr returns 0 and Mid starts at 1. The whole raw line,
                    ' key included, then becomes the value.
                    If Left(mString, Len("EVVOTIA DB PASSWORD")) = "EVVOTIA DB PASSWORD" Then M_Report_Entry_DB_Password = Mid(mIniFileStringList(lineItem), InStr(mIniFileStringList(lineItem), "=") + 1).Trim
                    If Left(mString, Len("REPORTING SMTP PASSWORD")) = "REPORTING SMTP PASSWORD" Then M_Reporting_SMTP_Password = Mid(mIniFileStringList(lineItem), InStr(mIniFileStringList(lineItem), "=") + 1).Trim

                End If
            End If
        Next
        ' A named alias is mapped to the report-entry server (POS.ini EVVOTIA SERVER), and the
        ' cloud lookup below runs only when the server equals that server.
        If M_IXBEVO_SQL_SERVER_NAME = UCase("ZendeZaRestCloudUtility") Then
            M_IXBEVO_SQL_SERVER_NAME = M_Report_Entry_Server_Name
        End If
        If M_IXBEVO_SQL_SERVER_NAME = M_Report_Entry_Server_Name Then
            ' The login is read by GetSetting under the product name, section
            ' RestaurantCloudSettings, key EmailID. A missing entry gives an empty login. Single
            ' quotes are doubled before the login goes into the query.
            Dim mLogin_id As String = GetSetting(System.Windows.Forms.Application.ProductName, "RestaurantCloudSettings", "EmailID", "")
            mQry = "select from_dt,to_dt,dbserver,dbname,dbuser,Pwd_Policy from cust_rec_Restaurant_Cloud where login_id='" & Replace(mLogin_id, "'", "''") & "'"
            Dim mDs As New DataSet
            mDs = get_dataset_from_Evvotia(mQry)
            If mDs IsNot Nothing Then
                If mDs.Tables(0).Rows.Count > 0 Then
                    ' Only the first matching row is used. It replaces the server, database name,
                    ' SQL user and password, and sets the access path to the same dbname. If no
                    ' data set or no row comes back, the POS.ini values stay.
                    M_IXBEVO_SQL_SERVER_NAME = mDs.Tables(0).Rows(0).Item("dbserver").ToString.Trim
                    M_IXBEVO_SQL_DB_NAME = mDs.Tables(0).Rows(0).Item("dbname").ToString.Trim
                    M_SQL_User = mDs.Tables(0).Rows(0).Item("dbuser").ToString.Trim
                    M_SQL_Password = mDs.Tables(0).Rows(0).Item("Pwd_Policy").ToString.Trim
                    M_IXBEVO_DB_Path_For_access = mDs.Tables(0).Rows(0).Item("dbname").ToString.Trim
                    ' When Pwd_Policy holds the POLICY002 marker, a fixed password replaces the
                    ' stored value.
                    If M_SQL_Password = "POLICY002" Then
                        M_SQL_Password = "<DB_PASSWORD>"
                    End If
                End If
            End If
        End If

    End Sub

#End Region

#Region "Save FI_Additional_Category"
    'Save FI_Additional_Category
    Function M_Proc_Save_FI_Additional_Category(ByVal pAction As String, ByVal pXML As String,
           ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_Return_String As String, ByVal X_Old_Cname As String) As Boolean

        'Purpose   : Save FI_Additional_Category Table. 
        'Input Parameter
        '1. pAction = ADD/MODIFY/DELETE
        '2. pXML    = FI_Additional_Category XML to save

        Dim pDs As New DataSet : Dim mDsParsed As New DataSet
        Dim pQry As String = "" : Dim mError As String = ""
        Dim mRowCtr As Short = 0

        ' This check ignores case, and the action is then upper-cased for the branches below.
        If pAction.Trim.ToUpper = "ADD" Or pAction.Trim.ToUpper = "MODIFY" Or pAction.Trim.ToUpper = "DELETE" Then
        Else
            X_Return_String = "Action tag is wrong........!"
            Return False
        End If
        pAction = pAction.Trim.ToUpper
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If
        ' Every action uses only Cname from the first row of the first parsed table, so an XML
        ' with several rows saves just one category.
        mDsParsed = M_Proc_XML_TO_DataSet(pXML)
        ' The shared connection is opened and a transaction is attached to the shared command
        ' before any query. Both exit paths below close and dispose the connection and command, so
        ' each call opens a fresh connection.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()

        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            If pAction = "ADD" Then

                ' ADD first rejects a Cname that already exists. Both the check and the insert use
                ' the trimmed name with single quotes doubled.
                pQry = "select Cname from FI_Additional_Category where Cname='" & mDsParsed.Tables(0).Rows(0).Item("Cname").ToString.Trim.Replace("'", "''") & "'"
                pDs = GetDataSet_FROM_CURRENT_SESSION(pQry, mError)
                If mError.Trim <> "" Then Throw New Exception(mError)
                If pDs.Tables(0).Rows.Count > 0 Then Throw New Exception("Category already exists.........!")

                pQry = "insert into FI_Additional_Category(Cname"
                pQry = pQry & ") values("
                pQry = pQry & "'" & mDsParsed.Tables(0).Rows(0).Item("Cname").ToString.Trim.Replace("'", "''") & "'"
                pQry = pQry & ")"
                ExecuteSQL_Current_Session(pQry, mError)
                If mError.Trim <> "" Then Throw New Exception(mError)
            End If
            If pAction = "MODIFY" Then

                ' MODIFY needs the old name. The category row is renamed, then every item whose
                ' TYPE_OF_ITEM equals the old name moves to the new name, so items keep matching
                ' their category.
                If X_Old_Cname.Trim = "" Then
                    Throw New Exception("Old Name not passed.......!")
                End If
                pQry = "UPDATE FI_Additional_Category  SET  "
                pQry = pQry & " Cname ='" & mDsParsed.Tables(0).Rows(0).Item("Cname").ToString.Trim.Replace("'", "''") & "'"
                pQry = pQry & " WHERE Cname='" & X_Old_Cname.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session(pQry, mError)
                If mError.Trim <> "" Then Throw New Exception(mError)
                pQry = "update fi_itmmast set TYPE_OF_ITEM='" & mDsParsed.Tables(0).Rows(0).Item("Cname").ToString.Trim.Replace("'", "''") & "' where TYPE_OF_ITEM ='" & X_Old_Cname.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session(pQry, mError)
                If mError.Trim <> "" Then Throw New Exception(mError)
            End If

            If pAction = "DELETE" Then

                ' DELETE refuses while any item still uses the category. Count(*) returns one row,
                ' and a count above 0 throws, which leads to the rollback below.
                pQry = "select count(*) from FI_Itmmast WHERE TYPE_OF_ITEM ='" & mDsParsed.Tables(0).Rows(0).Item("Cname").ToString.Trim.Replace("'", "''") & "'"
                pDs = GetDataSet_FROM_CURRENT_SESSION(pQry, mError)
                If mError.Trim <> "" Then Throw New Exception(mError)
                If pDs.Tables(0).Rows.Count > 0 Then
                    If Val(pDs.Tables(0).Rows(0).Item(0).ToString.Trim) > 0 Then
                        mError = "Category exits in item master table.........!"
                        Throw New Exception(mError)
                    End If
                End If

                pQry = "DELETE FROM FI_Additional_Category WHERE Cname='" & mDsParsed.Tables(0).Rows(0).Item("Cname").ToString.Trim.Replace("'", "''") & "'"

                ExecuteSQL_Current_Session(pQry, mError)
                If mError.Trim <> "" Then Throw New Exception(mError)

            End If

        Catch ex As Exception

            ' Any thrown error, whether from a check or a failed statement, rolls the transaction
            ' back and releases the command and connection. The function then returns False with
            ' the message in X_Return_String.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try

        ' The commit is reached only after every statement of the chosen action succeeded. The
        ' success text then names that action.
        mOleDBTransaction.Commit()
        mDsParsed.Dispose()
        mOleDBCommand.Dispose() : mOleDBCnn.Close() : mOleDBCnn.Dispose()
        If pAction = "ADD" Then X_Return_String = "SuccessFully added data"
        If pAction = "MODIFY" Then X_Return_String = "SuccessFully modified data"
        If pAction = "DELETE" Then X_Return_String = "SuccessFully deleted data"
        Return True

    End Function

#End Region

End Class
