' Builds the SQL text that saves a menu item in fi_itmmast and its per-location rows in
' FI_Itmmast_location, plus two helpers the save path relies on: a query wrapper that turns a
' thrown error into message text, and a code incrementer that bumps the last run of digits in a
' string. The statement builders only return strings; the caller runs them and owns the
' transaction. Text values are trimmed and have single quotes doubled. On SQL Server, names and
' descriptions use N'...' Unicode literals, while the shared M_MS_Access_Database flag switches
' them to plain quotes.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports DormeFen


Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Runs the query through GetDataSet with an empty third argument. If that throws, the
    ''' exception text goes into X_Error and the caller gets back the DataSet created on entry, so
    ''' callers detect failure by testing X_Error rather than by catching.
    ''' </summary>
    Public Function Get_DataSet_From_Query(ByVal X_str As String, ByRef X_Error As String) As DataSet
        ' Created before the Try so the Catch path still returns a non-null DataSet, one that
        ' holds no tables.
        Dim Data_Set As New DataSet
        Try
            Data_Set = GetDataSet(X_str, X_Error, "")
        Catch ex As Exception
            X_Error = ex.Message
        End Try
        Return Data_Set
    End Function

    ''' <summary>
    ''' Increments the last run of digits in OldNo, keeping its width and the text around it.
    ''' Scanning from the right, the first digit found ends the run. Everything after it is kept as
    ''' suffix X, the run is collected right to left, and everything before it becomes the prefix.
    ''' Example: "AB0099X" gives prefix "AB", run "0099" and suffix "X"; 99+1 = 100 is padded to
    ''' "0100", so the result is "AB0100X".
    ''' </summary>
    Public Shared Function GenerateNewRefNo(ByVal OldNo As String) As String
        Dim Pos As Long
        Dim I As Short
        Dim RtrnStrg As String = ""
        Dim ZeroString As String = ""
        Dim X As String = ""
        Dim NonZeroString As String = ""
        Dim Temp As Double
        Dim TempString As String = ""
        Dim TempString2 As String = ""
        Dim ZeroOccured As Boolean = False

        ' Positions are counted on the trimmed length but read from OldNo itself, so OldNo is
        ' expected to carry no leading spaces.
        Pos = Len(Trim(OldNo))
        For I = Pos To 1 Step -1
            ' A character counts as a digit when Val gives 1 to 9 or it is literally "0". Val of a
            ' letter, space or symbol is 0, so those fall through and the scan moves one place
            ' left.
            If (Val(Mid(OldNo, I, 1)) >= 1 And Val(Mid(OldNo, I, 1)) <= 9) Or Mid(OldNo, I, 1) = "0" Then
                ' X is the suffix after the last digit. Mid stops at the end of the string even
                ' though Pos is longer than needed, so this takes the rest of the string, which is
                ' empty when the digit is the final character.
                X = Mid(OldNo, (I + 1), Pos)
                ZeroString = ""
                ' Walks left from that digit and appends each digit, so ZeroString holds the run
                ' in reverse order. The first non-digit ends the run, and the text up to and
                ' including it becomes the prefix.
                For II As Short = I To 1 Step -1
                    If (Val(Mid(OldNo, II, 1)) > 0 And Val(Mid(OldNo, II, 1)) <= 9) Or Mid(OldNo, II, 1) = "0" Then
                        ZeroString = ZeroString & Mid(OldNo, II, 1)
                    Else
                        ' NonZeroString stays empty when the run reaches the start of the string,
                        ' e.g. "0042" has no prefix.
                        NonZeroString = Mid(OldNo, 1, II)
                        Exit For
                    End If
                Next
                ' Only the rightmost digit run is incremented; earlier digits stay in the prefix
                ' untouched, e.g. "A1B9" becomes "A1B10".
                ZeroOccured = True
                Exit For
            End If
        Next
        If ZeroOccured = True Then
            ' Puts the run back in left-to-right order. Val then drops the leading zeros, so
            ' "0099" reads as 99 and Temp becomes 100.
            ZeroString = StrReverse(ZeroString)
            Temp = Val(ZeroString) + 1
            TempString2 = ""
            ' Pads with one zero more than the width difference. Right below trims the extra
            ' leading zero back off, so the final width equals the original run's: for "0099" two
            ' zeros give "00100", which is cut to "0100".
            If (Len(ZeroString) - Len(Trim(Str(Temp)))) > 0 Then
                For II As Short = 0 To (Len(ZeroString) - Len(Trim(Str(Temp))))
                    TempString2 = TempString2 & "0"
                Next
            End If
            TempString2 = TempString2 & Trim(Str(Temp))
            ' When the incremented number no longer fits the run's width it is written in full and
            ' the code grows by one character: "999" gives 1000, and with no prefix or suffix the
            ' result is "1000".
            If Len(ZeroString) >= Len(Trim(Str(Temp))) Then
                RtrnStrg = NonZeroString & Right(TempString2, Len(ZeroString)) & X
            Else
                RtrnStrg = NonZeroString & Trim(Str(Temp)) & X
            End If
        Else
            ' No digit anywhere, so a 1 is appended: "ABC" becomes "ABC1" and an empty string
            ' becomes "1".
            RtrnStrg = OldNo & "1"
        End If
        Return RtrnStrg
    End Function

    ''' <summary>
    ''' Returns the fi_itmmast statement for one item row: an INSERT for ADD, an UPDATE or DELETE
    ''' keyed on the row's ITEMID for MODIFY and DELETE, and an empty string for any other action.
    ''' ADD is matched after trimming pAction, while MODIFY and DELETE must arrive already trimmed.
    ''' XITEMID supplies the key only for ADD; the other actions read ITEMID from the row.
    ''' </summary>
    Private Function M_Proc_Transaction_FI_Itmmast_SUB01(ByVal pAction As String, ByVal X_Itmmast_Data_Row As DataRow, ByVal XITEMID As Integer) As String
        Dim M_Valid As String = ""
        Dim M_sql_Stmt As String = ""
        Dim M_sql_Stmt_Value As String = ""
        Dim Data_Set As New DataSet

        If pAction.Trim = "ADD" Then

            ' The column list here and the value list built below are positional. Every column
            ' added, removed or moved must be matched at the same place in M_sql_Stmt_Value, or
            ' values land in the wrong columns.
            M_sql_Stmt = "insert into fi_itmmast ( "
            M_sql_Stmt += "ITEM_CD"
            M_sql_Stmt += ",ITEM_DESC"
            M_sql_Stmt += ",UNIT"
            M_sql_Stmt += ",SALE_PRICE"
            M_sql_Stmt += ",USER_NAME"
            M_sql_Stmt += ",ACTIVE_INACTIVE"
            M_sql_Stmt += ",TYPE_OF_ITEM"
            M_sql_Stmt += ",BAR_CODE_NON_BAR_CODE"
            M_sql_Stmt += ",ALLOW_CHANGE_RATE"
            M_sql_Stmt += ",GRP_CD"
            M_sql_Stmt += ",MAKE_TIME"
            M_sql_Stmt += ",SERVICE_PROVIDER_REQUIRE"
            M_sql_Stmt += ",ITEMID"
            M_sql_Stmt += ",Dine_IN_Price"
            M_sql_Stmt += ",Drive_Through_Price"
            M_sql_Stmt += ",Counter_Price"
            M_sql_Stmt += ",Delivery_Price"
            M_sql_Stmt += ",Corporate_Price"
            M_sql_Stmt += ",Staff_Price"
            M_sql_Stmt += ",Product_Mode"
            M_sql_Stmt += ",ITEM_DESC_SL"
            M_sql_Stmt += ",P1"
            M_sql_Stmt += ",P2"
            M_sql_Stmt += ",P3"
            M_sql_Stmt += ",P4"
            M_sql_Stmt += ",P5"
            M_sql_Stmt += ",Order_By"
            M_sql_Stmt += ",BarCode"
            M_sql_Stmt += ",Single_Inventory_Item"
            M_sql_Stmt += ",item_cost"
            M_sql_Stmt += ",Item_Button_Base_Color_ARGB"
            M_sql_Stmt += ",Item_Button_Fore_Color_ARGB"
            M_sql_Stmt += ",IMEI_Req"
            M_sql_Stmt += ",Change_Name_Allow"
            M_sql_Stmt += ",KOT_Display_At_Station_ID"
            M_sql_Stmt += ",Ingredients"
            M_sql_Stmt += ",Food_Dept_Code"
            M_sql_Stmt += ",Allow_KOT_Void_Time"
            M_sql_Stmt += ",TAX1"
            M_sql_Stmt += ",TAX2"
            M_sql_Stmt += ",TAX_Price_Mode"
            M_sql_Stmt += ",MC_PER"
            M_sql_Stmt += ",SC_PER"
            M_sql_Stmt += ",Max_Allow_Discount_Per"
            M_sql_Stmt += ",Item_Button_Font_Name"
            M_sql_Stmt += ",Item_Button_Font_Size"
            M_sql_Stmt += ",Item_Button_Font_Bold"
            M_sql_Stmt += ",DateModified"
            M_sql_Stmt += ",Veg_Non_Veg"
            ' ITEM_DESC_KOT is optional in the incoming row. The same Contains test guards its
            ' value near the end, which keeps both lists the same length.
            If X_Itmmast_Data_Row.Table.Columns.Contains("ITEM_DESC_KOT") = True Then
                M_sql_Stmt += ",ITEM_DESC_KOT"
            End If
            M_sql_Stmt += ") VALUES ("

            ' ITEM_CD, ITEM_DESC, ITEM_DESC_SL, Ingredients and ITEM_DESC_KOT get the N prefix on
            ' SQL Server. The remaining text columns always use plain quotes.
            If M_MS_Access_Database = True Then
                M_sql_Stmt_Value = "'" & X_Itmmast_Data_Row("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
            Else
                M_sql_Stmt_Value = "N'" & X_Itmmast_Data_Row("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
            End If
            If M_MS_Access_Database = True Then
                M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'"
            Else
                M_sql_Stmt_Value += ",N'" & X_Itmmast_Data_Row("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'"
            End If
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("UNIT").ToString.Trim.Replace("'", "''") & "'"
            ' Prices, MAKE_TIME, Order_By, item_cost, the station id and the tax and percentage
            ' fields are appended unquoted as the cell's own text. Each must therefore hold a
            ' number the database can parse.
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("SALE_PRICE")
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("USER_NAME").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("ACTIVE_INACTIVE").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("TYPE_OF_ITEM").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("BAR_CODE_NON_BAR_CODE").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("ALLOW_CHANGE_RATE").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("GRP_CD").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("MAKE_TIME").ToString.Trim
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("SERVICE_PROVIDER_REQUIRE").ToString.Trim.Replace("'", "''") & "'"
            ' The key comes from the parameter, not from the row.
            M_sql_Stmt_Value += "," & XITEMID
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("Dine_IN_Price")
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("Drive_Through_Price")
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("Counter_Price")
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("Delivery_Price")
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("Corporate_Price")
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("Staff_Price")
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("Product_Mode").ToString.Trim.Replace("'", "''") & "'"
            ' An empty secondary-language description is stored as a single space rather than
            ' empty text; MODIFY does the same.
            If X_Itmmast_Data_Row("ITEM_DESC_SL").ToString.Trim <> "" Then
                If M_MS_Access_Database = True Then
                    M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("ITEM_DESC_SL").ToString.Trim.Replace("'", "''") & "'"
                Else
                    M_sql_Stmt_Value += ",N'" & X_Itmmast_Data_Row("ITEM_DESC_SL").ToString.Trim.Replace("'", "''") & "'"
                End If
            Else
                M_sql_Stmt_Value += ",' '"
            End If
            ' P1 to P5 are always written as 0 on insert, and MODIFY never touches them.
            M_sql_Stmt_Value += ",0"
            M_sql_Stmt_Value += ",0"
            M_sql_Stmt_Value += ",0"
            M_sql_Stmt_Value += ",0"
            M_sql_Stmt_Value += ",0"
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("Order_By").ToString.Trim
            ' BarCode is the one text value that is not trimmed, so spaces around a bar code are
            ' kept.
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("BarCode").ToString.Replace("'", "''") & "'"
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("Single_Inventory_Item").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("item_cost").ToString.Trim
            ' New items get fixed button styling that is never taken from the row. The base and
            ' fore colours are stored as comma-separated ARGB text, followed further down by font
            ' Arial, size 8 and bold flag 1.
            M_sql_Stmt_Value += ",'255,192,192,192'"
            M_sql_Stmt_Value += ",'255,0,0,0'"
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("IMEI_Req").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("Change_Name_Allow").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("KOT_Display_At_Station_ID").ToString.Trim
            If M_MS_Access_Database = True Then
                M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("Ingredients").ToString.Trim.Replace("'", "''") & "'"
            Else
                M_sql_Stmt_Value += ",N'" & X_Itmmast_Data_Row("Ingredients").ToString.Trim.Replace("'", "''") & "'"
            End If
            ' The row carries a department name, and the lookup converts it to a code. Whatever
            ' that lookup returns is placed unquoted as the SQL value.
            M_sql_Stmt_Value += "," & M_Proc_Get_Food_Dept_Code_from_Food_Dept_Name_NEW(X_Itmmast_Data_Row("Food_Dept_Name").ToString.Trim)
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("Allow_KOT_Void_Time").ToString.Trim
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("TAX1").ToString.Trim
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("TAX2").ToString.Trim
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("TAX_Price_Mode").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("MC_PER").ToString.Trim
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("SC_PER").ToString.Trim
            M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("Max_Allow_Discount_Per").ToString.Trim

            M_sql_Stmt_Value += ",'Arial'"
            M_sql_Stmt_Value += ",8"
            M_sql_Stmt_Value += ",1"
            ' DateModified is stamped from the server clock rather than the row, as text in
            ' dd-MMM-yyyy HH:mm form.
            M_sql_Stmt_Value += ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm") & "'"
            M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("Veg_Non_Veg").ToString.Trim.Replace("'", "''") & "'"
            If X_Itmmast_Data_Row.Table.Columns.Contains("ITEM_DESC_KOT") = True Then
                If M_MS_Access_Database = True Then
                    M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("ITEM_DESC_KOT").ToString.Trim.Replace("'", "''") & "'"
                Else
                    M_sql_Stmt_Value += ",N'" & X_Itmmast_Data_Row("ITEM_DESC_KOT").ToString.Trim.Replace("'", "''") & "'"
                End If
            End If

            M_sql_Stmt_Value += ")"

            ' The column list and the value list are joined only here, giving INSERT INTO
            ' fi_itmmast (...) VALUES (...).
            M_sql_Stmt_Value = M_sql_Stmt + M_sql_Stmt_Value

            Return M_sql_Stmt_Value
        End If

        ' MODIFY rewrites the editable fields. ITEM_CD, USER_NAME, P1 to P5 and the button colours
        ' and font are not in the SET list, so they keep their stored values.
        If pAction = "MODIFY" Then
            M_sql_Stmt = "UPDATE fi_itmmast SET "
            If M_MS_Access_Database = True Then
                M_sql_Stmt += " ITEM_DESC ='" & X_Itmmast_Data_Row("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'"
            Else
                M_sql_Stmt += " ITEM_DESC =N'" & X_Itmmast_Data_Row("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'"
            End If
            If X_Itmmast_Data_Row("ITEM_DESC_SL").ToString.Trim <> "" Then
                If M_MS_Access_Database = True Then
                    M_sql_Stmt += ",ITEM_DESC_SL ='" & X_Itmmast_Data_Row("ITEM_DESC_SL").ToString.Trim.Replace("'", "''") & "'"
                Else
                    M_sql_Stmt += ",ITEM_DESC_SL =N'" & X_Itmmast_Data_Row("ITEM_DESC_SL").ToString.Trim.Replace("'", "''") & "'"
                End If
            Else
                M_sql_Stmt += ",ITEM_DESC_SL =' '"
            End If
            M_sql_Stmt += ",UNIT ='" & X_Itmmast_Data_Row("UNIT").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",SALE_PRICE =" & X_Itmmast_Data_Row("SALE_PRICE").ToString.Trim
            M_sql_Stmt += ",Dine_IN_Price =" & X_Itmmast_Data_Row("Dine_IN_Price").ToString.Trim
            M_sql_Stmt += ",Drive_Through_Price =" & X_Itmmast_Data_Row("Drive_Through_Price").ToString.Trim
            M_sql_Stmt += ",Counter_Price =" & X_Itmmast_Data_Row("Counter_Price").ToString.Trim
            M_sql_Stmt += ",Delivery_Price =" & X_Itmmast_Data_Row("Delivery_Price").ToString.Trim
            M_sql_Stmt += ",Corporate_Price =" & X_Itmmast_Data_Row("Corporate_Price").ToString.Trim
            M_sql_Stmt += ",Staff_Price =" & X_Itmmast_Data_Row("Staff_Price").ToString.Trim
            M_sql_Stmt += ",ACTIVE_INACTIVE ='" & X_Itmmast_Data_Row("ACTIVE_INACTIVE").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",TYPE_OF_ITEM ='" & X_Itmmast_Data_Row("TYPE_OF_ITEM").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",BAR_CODE_NON_BAR_CODE ='" & X_Itmmast_Data_Row("BAR_CODE_NON_BAR_CODE").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",ALLOW_CHANGE_RATE ='" & X_Itmmast_Data_Row("ALLOW_CHANGE_RATE").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",GRP_CD ='" & X_Itmmast_Data_Row("GRP_CD").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",MAKE_TIME=" & X_Itmmast_Data_Row("MAKE_TIME").ToString.Trim
            M_sql_Stmt += ",SERVICE_PROVIDER_REQUIRE='" & X_Itmmast_Data_Row("SERVICE_PROVIDER_REQUIRE").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",Product_Mode ='" & X_Itmmast_Data_Row("Product_Mode").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",BarCode ='" & X_Itmmast_Data_Row("BarCode").ToString.Replace("'", "''") & "'"
            M_sql_Stmt += ",Order_By =" & X_Itmmast_Data_Row("Order_By").ToString.Trim
            M_sql_Stmt += ",Single_Inventory_Item ='" & X_Itmmast_Data_Row("Single_Inventory_Item").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",item_cost =" & X_Itmmast_Data_Row("item_cost").ToString.Trim
            M_sql_Stmt += ",IMEI_Req ='" & X_Itmmast_Data_Row("IMEI_Req").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",Change_Name_Allow ='" & X_Itmmast_Data_Row("Change_Name_Allow").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",KOT_Display_At_Station_ID =" & X_Itmmast_Data_Row("KOT_Display_At_Station_ID").ToString.Trim
            ' Unlike ADD, which stores Ingredients as given, MODIFY turns an empty Ingredients
            ' value into a single space.
            If X_Itmmast_Data_Row("Ingredients").ToString.Trim <> "" Then
                If M_MS_Access_Database = True Then
                    M_sql_Stmt += ",Ingredients ='" & X_Itmmast_Data_Row("Ingredients").ToString.Trim.Replace("'", "''") & "'"
                Else
                    M_sql_Stmt += ",Ingredients =N'" & X_Itmmast_Data_Row("Ingredients").ToString.Trim.Replace("'", "''") & "'"
                End If
            Else
                M_sql_Stmt += ",Ingredients =' '"
            End If
            M_sql_Stmt += ",Food_Dept_Code=" & M_Proc_Get_Food_Dept_Code_from_Food_Dept_Name_NEW(X_Itmmast_Data_Row("Food_Dept_Name").ToString.Trim)
            M_sql_Stmt += ",Allow_KOT_Void_Time=" & X_Itmmast_Data_Row("Allow_KOT_Void_Time").ToString.Trim
            M_sql_Stmt += ",TAX1=" & X_Itmmast_Data_Row("TAX1").ToString.Trim
            M_sql_Stmt += ",TAX2=" & X_Itmmast_Data_Row("TAX2").ToString.Trim
            M_sql_Stmt += ",TAX_Price_Mode='" & X_Itmmast_Data_Row("TAX_Price_Mode").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += ",MC_PER=" & X_Itmmast_Data_Row("MC_PER").ToString.Trim
            M_sql_Stmt += ",SC_PER=" & X_Itmmast_Data_Row("SC_PER").ToString.Trim
            M_sql_Stmt += ",Max_Allow_Discount_Per=" & X_Itmmast_Data_Row("Max_Allow_Discount_Per").ToString.Trim
            ' Every MODIFY restamps DateModified from the server clock, whether or not any value
            ' changed.
            M_sql_Stmt += ",DateModified='" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm") & "'"
            M_sql_Stmt += ",Veg_Non_Veg='" & X_Itmmast_Data_Row("Veg_Non_Veg").ToString.Trim.Replace("'", "''") & "'"
            If X_Itmmast_Data_Row.Table.Columns.Contains("ITEM_DESC_KOT") = True Then
                If M_MS_Access_Database = True Then
                    M_sql_Stmt += ",ITEM_DESC_KOT ='" & X_Itmmast_Data_Row("ITEM_DESC_KOT").ToString.Trim.Replace("'", "''") & "'"
                Else
                    M_sql_Stmt += ",ITEM_DESC_KOT =N'" & X_Itmmast_Data_Row("ITEM_DESC_KOT").ToString.Trim.Replace("'", "''") & "'"
                End If
            End If
            ' The key is the row's ITEMID text, appended unquoted, so it must be the numeric id
            ' already stored.
            M_sql_Stmt += " WHERE ITEMID = " & X_Itmmast_Data_Row("ITEMID").ToString.Trim
            Return M_sql_Stmt
        End If

        ' Only the fi_itmmast row is removed here. The save routine deletes the item's location
        ' rows and recipe links itself before this statement runs.
        If pAction = "DELETE" Then
            M_sql_Stmt = "DELETE FROM fi_itmmast "
            M_sql_Stmt += " WHERE ITEMID = " & X_Itmmast_Data_Row("ITEMID").ToString.Trim
            Return M_sql_Stmt
        End If

        ' Reached for any action other than ADD, MODIFY or DELETE, returning an empty string.
        Return M_Valid
    End Function

    ''' <summary>
    ''' Builds a plain INSERT into FI_Itmmast_location for the item code, location, sale price,
    ''' active flag and kitchen number, whatever pAction says. Unlike the other builders it uses no
    ''' N prefix and trims only LOC_CODE. It also copies ACTIVE_INACTIVE as stored rather than
    ''' normalising it to '1' or '0'.
    ''' </summary>
    Private Function M_Proc_Transaction_FI_Itmmast_SUB02(ByVal pAction As String, ByVal X_Itmmast_Data_Row As DataRow) As String
        Dim M_Valid As String = ""
        Dim M_sql_Stmt As String = ""
        Dim M_sql_Stmt_Value As String = ""

        M_sql_Stmt = "INSERT INTO FI_Itmmast_location ("
        M_sql_Stmt += "ITEM_CD"
        M_sql_Stmt += ",LOC_CODE"
        M_sql_Stmt += ",SALE_PRICE"
        M_sql_Stmt += ",ACTIVE_INACTIVE"
        M_sql_Stmt += ",Kitchen_No) VALUES("
        M_sql_Stmt_Value = "'" & X_Itmmast_Data_Row("ITEM_CD").ToString.Replace("'", "''") & "'"
        M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
        ' SALE_PRICE is concatenated straight from the cell, so its text form becomes the SQL
        ' literal.
        M_sql_Stmt_Value += "," & X_Itmmast_Data_Row("SALE_PRICE")
        M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("ACTIVE_INACTIVE").ToString.Replace("'", "''") & "'"
        M_sql_Stmt_Value += ",'" & X_Itmmast_Data_Row("Kitchen_No").ToString.Replace("'", "''") & "'"
        M_sql_Stmt_Value += ")"
        M_sql_Stmt_Value = M_sql_Stmt + M_sql_Stmt_Value

        Return M_sql_Stmt_Value
    End Function

    ''' <summary>
    ''' Decides what to write for one item-at-location row from its SELECTED flag and the action.
    ''' ADD returns the INSERT when SELECTED is "1" and empty text otherwise. MODIFY first reads
    ''' FI_Itmmast_location for the ITEM_CD and LOC_CODE pair: missing and selected gives the
    ''' INSERT, missing and unselected gives nothing, present and selected gives an UPDATE, and
    ''' present and unselected gives a DELETE. Any other action returns empty text.
    ''' </summary>
    Private Function M_Proc_Transaction_FI_Itmmast_location_SUB_02(ByVal pAction As String, ByVal X_Itmmast_Data_Row As DataRow) As String
        Dim M_Valid As String = ""
        Dim M_sql_Stmt As String = ""
        Dim M_sql_Stmt_Value As String = ""
        Dim M_Data_Set As New DataSet
        Dim M_Insert_sql_Stmt As String = ""
        Dim M_sql_Stmt_Value_Insert As String = ""

        ' The INSERT is prepared up front whenever the trimmed SELECTED is "1", so both the ADD
        ' path and the MODIFY not-found path can reuse it. For an unselected row it stays empty.
        If X_Itmmast_Data_Row("SELECTED").ToString.Trim = "1" Then
            M_sql_Stmt = "insert into FI_Itmmast_location ( "
            M_sql_Stmt += "ITEM_CD"
            M_sql_Stmt += ",LOC_CODE"
            M_sql_Stmt += ",SALE_PRICE"
            M_sql_Stmt += ",Dine_IN_Price"
            M_sql_Stmt += ",Counter_Price"
            M_sql_Stmt += ",Delivery_Price"
            M_sql_Stmt += ",Corporate_Price"
            M_sql_Stmt += ",Drive_Through_Price"
            M_sql_Stmt += ",Staff_Price"
            M_sql_Stmt += ",ACTIVE_INACTIVE"
            M_sql_Stmt += ") VALUES ("


            ' Only ITEM_CD switches to the N prefix on SQL Server; LOC_CODE is always a plain
            ' literal.
            If M_MS_Access_Database = True Then
                M_sql_Stmt_Value_Insert = "'" & X_Itmmast_Data_Row("ITEM_CD").ToString.Replace("'", "''") & "'"
            Else
                M_sql_Stmt_Value_Insert = "N'" & X_Itmmast_Data_Row("ITEM_CD").ToString.Replace("'", "''") & "'"
            End If
            M_sql_Stmt_Value_Insert += ",'" & X_Itmmast_Data_Row("LOC_CODE").ToString.Replace("'", "''") & "'"
            M_sql_Stmt_Value_Insert += "," & X_Itmmast_Data_Row("SALE_PRICE")
            M_sql_Stmt_Value_Insert += "," & X_Itmmast_Data_Row("Dine_IN_Price")
            M_sql_Stmt_Value_Insert += "," & X_Itmmast_Data_Row("Counter_Price")
            M_sql_Stmt_Value_Insert += "," & X_Itmmast_Data_Row("Delivery_Price")
            M_sql_Stmt_Value_Insert += "," & X_Itmmast_Data_Row("Corporate_Price")
            M_sql_Stmt_Value_Insert += "," & X_Itmmast_Data_Row("Drive_Through_Price")
            M_sql_Stmt_Value_Insert += "," & X_Itmmast_Data_Row("Staff_Price")
            ' The active flag is normalised: "True" or "1" is stored as '1', and anything else,
            ' including empty text or "False", as '0'.
            If X_Itmmast_Data_Row("ACTIVE_INACTIVE").ToString.Trim = "True" Or X_Itmmast_Data_Row("ACTIVE_INACTIVE").ToString.Trim = "1" Then
                M_sql_Stmt_Value_Insert += ",'1'"
            Else
                M_sql_Stmt_Value_Insert += ",'0'"
            End If
            M_sql_Stmt_Value_Insert += ")"
            M_Insert_sql_Stmt = M_sql_Stmt + M_sql_Stmt_Value_Insert
        End If

        If pAction = "ADD" Then
            Return M_Insert_sql_Stmt
        End If

        If pAction = "MODIFY" Then
            M_sql_Stmt = "SELECT ITEM_CD FROM  FI_Itmmast_location WHERE ITEM_CD='" & X_Itmmast_Data_Row("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
            M_sql_Stmt += " AND LOC_CODE='" & X_Itmmast_Data_Row("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
            ' Only the row count of Tables(0) is read, so the lookup has to return at least one
            ' table.
            M_Data_Set = GetDataSet(M_sql_Stmt, M_Valid, "")
            If M_Data_Set.Tables(0).Rows.Count = 0 Then
                ' Not stored and selected: the prepared INSERT is returned. Not stored and
                ' unselected: there is nothing to write.
                If X_Itmmast_Data_Row("SELECTED").ToString = "1" Then
                    M_sql_Stmt_Value = M_Insert_sql_Stmt
                    Return M_sql_Stmt_Value
                Else
                    M_sql_Stmt_Value = ""
                    Return M_sql_Stmt_Value
                End If
            Else
                ' Stored and selected: only the seven price columns and the active flag are
                ' rewritten, keyed on ITEM_CD and LOC_CODE.
                If X_Itmmast_Data_Row("SELECTED").ToString = "1" Then
                    M_sql_Stmt_Value = "UPDATE FI_Itmmast_location SET "
                    M_sql_Stmt_Value += "SALE_PRICE =" & X_Itmmast_Data_Row("SALE_PRICE").ToString.Trim
                    M_sql_Stmt_Value += ",Dine_IN_Price =" & X_Itmmast_Data_Row("Dine_IN_Price").ToString.Trim
                    M_sql_Stmt_Value += ",Counter_Price =" & X_Itmmast_Data_Row("Counter_Price").ToString.Trim
                    M_sql_Stmt_Value += ",Delivery_Price =" & X_Itmmast_Data_Row("Delivery_Price").ToString.Trim
                    M_sql_Stmt_Value += ",Corporate_Price =" & X_Itmmast_Data_Row("Corporate_Price").ToString.Trim
                    M_sql_Stmt_Value += ",Drive_Through_Price =" & X_Itmmast_Data_Row("Drive_Through_Price").ToString.Trim
                    M_sql_Stmt_Value += ",Staff_Price =" & X_Itmmast_Data_Row("Staff_Price").ToString.Trim
                    If X_Itmmast_Data_Row("ACTIVE_INACTIVE").ToString.Trim = "True" Or X_Itmmast_Data_Row("ACTIVE_INACTIVE").ToString.Trim = "1" Then
                        M_sql_Stmt_Value += ",ACTIVE_INACTIVE ='1'"
                    Else
                        M_sql_Stmt_Value += ",ACTIVE_INACTIVE ='0'"
                    End If
                    M_sql_Stmt_Value += " WHERE ITEM_CD='" & X_Itmmast_Data_Row("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                    M_sql_Stmt_Value += " AND LOC_CODE='" & X_Itmmast_Data_Row("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"

                    Return M_sql_Stmt_Value
                Else
                    ' Stored but no longer selected: the row for that location is removed.
                    M_sql_Stmt = "DELETE FI_Itmmast_location  WHERE ITEM_CD='" & X_Itmmast_Data_Row("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                    M_sql_Stmt += " AND LOC_CODE='" & X_Itmmast_Data_Row("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                    M_sql_Stmt_Value = M_sql_Stmt
                    Return M_sql_Stmt_Value
                End If
            End If
        End If

        ' Reached for DELETE or any unknown action, when M_sql_Stmt_Value is still empty.
        Return M_sql_Stmt_Value
    End Function

End Class
