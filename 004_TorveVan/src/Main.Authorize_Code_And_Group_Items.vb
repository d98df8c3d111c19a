' Gathers an authorize code and user ID for a caller, and builds the query that lists a menu
' group's items together with its sub-groups. M_Proc_Get_Authorize_Code picks its path from the
' station's Default_PassWord_Screen setting: a fingerprint dialog, the user of the station's open
' cashier session, or a keypad entry form. It returns its results through its ByRef arguments.
' M_Proc_Get_Item_Against_Group_Query only returns SQL text for the caller to run, and its filters
' depend on the shared M_Mode_Code_Link value.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports ThinkSoftLib001.MclsUtility
Imports System
Imports System.Threading.Thread
Imports System.IO.Ports
Imports System.Management
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Drawing.Printing
Imports C1.C1Excel
Imports System.Net.Sockets

Partial Module Main

    '==========================================================================================================================================
    Public Sub M_Proc_Get_Authorize_Code(ByRef X_Ath_Code As String, ByRef X_User_ID As Long, ByVal X_Key_PAD_Required As Boolean, Optional ByVal X_Right_ID As Int16 = 0)
        '------------------------------------------------------
        Dim MsgCaption As String
        Dim X_Finger_Print_ID As String = ""
        Dim qur_str As String
        Dim Cur_Date As DateTime

        '---------
        If M_FI_StationMaster.Default_PassWord_Screen Is Nothing Then
            ' A missing setting ends the whole process through End right after this notice, so
            ' neither ByRef argument is set.
            MsgBox("Restarting application after updating module/s.......!", vbInformation)
            End
        End If
        '---------

        If M_FI_StationMaster.Default_PassWord_Screen = "Finger Print" Then
            Dim X As String = ""
            Dim Y As String = ""
            Dim ldtrec As DataSet = New DataSet

            Try
                ' The verify form gets the database type and connection details, plus the flag
                ' that says whether a keypad fallback is offered.
                Dim frmVerifyObj As FPZK4500_Class.frmVerifyCustomer = New FPZK4500_Class.frmVerifyCustomer("NA", "NA", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, "", X_Key_PAD_Required)
                frmVerifyObj.ShowDialog()
                ' An empty template leaves X_Finger_Print_ID as "", which later sends control to
                ' the keypad form.
                If Not frmVerifyObj.strFPTemplate = "" Then
                    X_Finger_Print_ID = frmVerifyObj.strFPTemplate
                    ' "Key Pad" means the user chose to type a code instead, so no user or code is
                    ' taken here and the keypad block below runs.
                    If Not X_Finger_Print_ID = "Key Pad" Then
                        X_User_ID = frmVerifyObj.XX_Return_User_ID
                        X_Ath_Code = frmVerifyObj.XX_Return_Auth_Code
                    End If
                End If

                frmVerifyObj.Dispose()
                ' Only a non-blank code returns here. If a real template comes back with a blank
                ' code, both "Key Pad" tests below fail and the ID is not empty, so the sub ends
                ' with a blank code and no keypad prompt.
                If Not X_Ath_Code.Trim = "" Then Exit Sub
            Catch ex As Exception
                ' After the error is shown, execution falls through. If the failure came before
                ' the template was read, X_Finger_Print_ID is still "" and the keypad form is
                ' shown.
                Dim MsgObj As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
                MsgObj.ShowDialog()
                MsgObj.Dispose()

            End Try
        End If

        '---------

        If M_FI_StationMaster.Default_PassWord_Screen.Trim = "Not Required" Then
            ' Only rights 1 to 4 take the cashier-session path. Any other right falls through, and
            ' because X_Finger_Print_ID is still "" on this path, the keypad form is shown.
            If X_Right_ID = 1 Or X_Right_ID = 2 Or X_Right_ID = 3 Or X_Right_ID = 4 Then
                Dim Qur_Str1 As String = ""
                Dim X_Ret_Str As String = ""
                Dim ldtrec123 As New DataSet

                ' An open cashier session is a log row for this station whose out time is still
                ' null.
                Qur_Str1 = "select user_id from FI_Cashier_IN_OUT_Log where Cashier_OUT_Datetime is null and StationID = " & M_FI_StationMaster.StationID
                ldtrec123 = GetDataSet_NEW(Qur_Str1, X_Ret_Str, "", True)
                ' A non-empty return string is an error reported by GetDataSet_NEW. Each failure
                ' exit clears the shared M_User_ID, not the ByRef X_User_ID.
                If Not X_Ret_Str.Trim = "" Then
                    Dim objMsg1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Ret_Str, "", True, 0, True)
                    objMsg1.ShowDialog()
                    objMsg1.Dispose()
                    M_User_ID = 0
                    Exit Sub
                End If
                If ldtrec123 Is Nothing Then
                    X_Ret_Str = "Sorry While taking Cashier loing Error Generated....!"
                    Dim objMsg1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Ret_Str, "", True, 0, True)
                    objMsg1.ShowDialog()
                    objMsg1.Dispose()
                    M_User_ID = 0
                    Exit Sub
                End If

                ' No open session means no user can be inferred, so the caller gets whatever
                ' X_Ath_Code it passed in.
                If ldtrec123.Tables(0).Rows.Count = 0 Then
                    X_Ret_Str = "Please do Cashier Login First in, (As Station Configured in User Login - Not Required Mode).............!"
                    Dim objMsg1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Ret_Str, "", True, 0, True)
                    objMsg1.ShowDialog()
                    objMsg1.Dispose()
                    M_User_ID = 0
                    Exit Sub
                End If

                ' If several sessions are open, only the first returned row is used. The text
                ' value is converted to Long implicitly because Option Strict is Off.
                X_User_ID = ldtrec123.Tables(0).Rows(0).Item(0).ToString.Trim
                qur_str = "select Authorize_Code from FI_USERMAST where User_ID=" & X_User_ID
                ldtrec123 = GetDataSet(qur_str, X_Ret_Str, "", True)

                ' An unknown user ID clears both outputs, so the caller sees the pair as 0 and "".
                If ldtrec123.Tables(0).Rows.Count > 0 Then
                    X_Ath_Code = ldtrec123.Tables(0).Rows(0).Item("Authorize_Code").ToString.Trim
                Else
                    X_User_ID = 0
                    X_Ath_Code = ""
                End If
                Exit Sub
            End If
        End If

        '---------
        If X_Finger_Print_ID = "Key Pad" Or M_FI_StationMaster.Default_PassWord_Screen = "Key Pad" Or X_Finger_Print_ID = "" Then
            ' The keypad path sets only the code; X_User_ID keeps the value the caller passed in.
            Dim frm As New Frm_Check_Authorize_Code
            frm.ShowDialog()
            X_Ath_Code = frm.Txt_String.Text.Trim
            X_Ath_Code = M_Proc_Remove_Non_Numeric_Charactor(X_Ath_Code)
            frm.Dispose()
        End If
    End Sub
    '==========================================================================================================================================

    Public Function M_Proc_Get_Item_Against_Group_Query(ByVal X_Grp_Cd As String) As String
        Dim X_Qur_Str As String = ""
        '-------------------------------------------
        'Build QRY
        X_Qur_Str = "select ITEM_CD,ITEM_DESC,'ITEM' AS [TYPE]"
        ' Both halves of the UNION ALL must keep the same column count and order. The group half
        ' below places constants at the matching positions.
        X_Qur_Str = X_Qur_Str & ",SALE_PRICE "
        X_Qur_Str = X_Qur_Str & ",Dine_IN_Price"
        X_Qur_Str = X_Qur_Str & ",Drive_Through_Price"
        X_Qur_Str = X_Qur_Str & ",Counter_Price"
        X_Qur_Str = X_Qur_Str & ",Delivery_Price"
        X_Qur_Str = X_Qur_Str & ",Corporate_Price"
        X_Qur_Str = X_Qur_Str & ",Staff_Price"
        X_Qur_Str = X_Qur_Str & ",Service_Provider_Require"
        X_Qur_Str = X_Qur_Str & ",ItemID"
        X_Qur_Str = X_Qur_Str & ",Product_Mode"
        X_Qur_Str = X_Qur_Str & ",ITEM_DESC_SL  as [Second Language]"
        X_Qur_Str = X_Qur_Str & ",Order_By"

        X_Qur_Str = X_Qur_Str & ",Item_Button_Base_Color_ARGB AS [IBC]"
        X_Qur_Str = X_Qur_Str & ",Item_Button_Fore_Color_ARGB AS [IFC]"
        X_Qur_Str = X_Qur_Str & " ,0 as [Stock] "
        X_Qur_Str = X_Qur_Str & " ,Inventory_Item_Code"
        X_Qur_Str = X_Qur_Str & ",Item_Button_Font_Name"
        X_Qur_Str = X_Qur_Str & ",Item_Button_Font_Size"
        X_Qur_Str = X_Qur_Str & ",Item_Button_Font_Bold"
        X_Qur_Str = X_Qur_Str & ",Make_Time"

        ' Item rows carry a fixed 9999 count, while group rows carry a real item count from the
        ' subquery.
        X_Qur_Str = X_Qur_Str & ",9999 as [ItemCount]"

        X_Qur_Str = X_Qur_Str & " from "
        X_Qur_Str = X_Qur_Str & "  FI_ITMMAST a "

        ' Single quotes in the group code are doubled before it is placed inside the SQL literal.
        X_Qur_Str = X_Qur_Str & "  where  GRP_CD ='" & X_Grp_Cd.Trim.Replace("'", "''") & "' "
        ' The active-status filter applies only when no mode link is set.
        If M_Mode_Code_Link = 0 Then
            X_Qur_Str = X_Qur_Str & " and (ACTIVE_INACTIVE='A' or ACTIVE_INACTIVE='Active')"
        Else
        End If

        X_Qur_Str = X_Qur_Str & " and Product_Mode <> 'Modifier'"

        If M_Mode_Code_Link > 0 Then
            ' With a mode link, an item qualifies if it has a positive link price for that mode,
            ' or if it belongs to this group with ALLOW_CHANGE_RATE = 'Y'.
            X_Qur_Str = X_Qur_Str & " AND ITEMID IN (SELECT ITEMID FROM MODE_Code_Link_fi_itmmast WHERE Mode_Code_Link = " & M_Mode_Code_Link & " AND Mode_Link_Sale_Price > 0 union all select ItemID from FI_Itmmast where GRP_CD='" & X_Grp_Cd.Trim.Replace("'", "''") & "' and ALLOW_CHANGE_RATE='Y')"
        End If

        X_Qur_Str = X_Qur_Str & " union all "

        '-------- (For Group)
        'Add Group in end of same if any
        X_Qur_Str = X_Qur_Str & "select grp_Cd AS [ITEM_CD]"
        X_Qur_Str = X_Qur_Str & ",GRP_SNAME AS [ITEM_DESC]"
        X_Qur_Str = X_Qur_Str & ",'GROUP' AS [TYPE] "
        X_Qur_Str = X_Qur_Str & ",0 "
        X_Qur_Str = X_Qur_Str & ",0"
        X_Qur_Str = X_Qur_Str & ",0"
        X_Qur_Str = X_Qur_Str & ",0"
        X_Qur_Str = X_Qur_Str & ",0"
        X_Qur_Str = X_Qur_Str & ",0"
        X_Qur_Str = X_Qur_Str & ",0"
        ' Group rows fill the item-only columns with neutral values: zero prices, 'No' for
        ' Service_Provider_Require and 0 for ItemID.
        X_Qur_Str = X_Qur_Str & ",'No'"
        X_Qur_Str = X_Qur_Str & ",0"
        X_Qur_Str = X_Qur_Str & ",'Single' as [Product_Mode]"
        X_Qur_Str = X_Qur_Str & ",GRP_SNAME_SL as [Second Language] "
        X_Qur_Str = X_Qur_Str & ",Order_By"
        X_Qur_Str = X_Qur_Str & ",Group_Button_Base_Color_ARGB AS [IBC]"
        X_Qur_Str = X_Qur_Str & ",Group_Button_Fore_Color_ARGB AS [IFC]"
        X_Qur_Str = X_Qur_Str & " ,0 as [Stock]"
        X_Qur_Str = X_Qur_Str & " ,' '  as Inventory_Item_Code"
        X_Qur_Str = X_Qur_Str & ",'Arial'"
        X_Qur_Str = X_Qur_Str & ",Font_Size"
        X_Qur_Str = X_Qur_Str & ",1"
        ' The count that follows counts items in every group whose LEVEL_TEXT contains this
        ' sub-group's code, so nested groups are included.
        X_Qur_Str = X_Qur_Str & ",0 as  [Make_Time]"
        '***************************************************************************************
        X_Qur_Str += ",(select count(*) from FI_GRP_MASTER x ,  FI_ITMMAST y " & _
             " where x.GRP_CD= y.GRP_CD and x.LEVEL_TEXT like + '%'+ a.grp_cd + '%' ) as [ItemCount]"
        '***************************************************************************************
        X_Qur_Str = X_Qur_Str & " FROM FI_GRP_MASTER a "
        ' Sub-groups are the groups whose parent FOR_GRP_CD is the requested group, and only
        ' 'Active' ones are listed.
        X_Qur_Str = X_Qur_Str & " WHERE FOR_GRP_CD ='" & X_Grp_Cd.Trim.Replace("'", "''") & "'"
        X_Qur_Str = X_Qur_Str & " and Status='Active'"
        ' The ORDER BY sorts the whole union by the first select's column names, so items and
        ' sub-groups interleave. For example, a group "Drinks" with Order_By 1 comes before an
        ' item "Tea" with Order_By 2.
        X_Qur_Str = X_Qur_Str & " order by Order_By,ITEM_DESC"
        '*************************************************************************
        Return X_Qur_Str
    End Function


    ''' <summary>
    ''' Shows a fixed notice that the feature is limited to PC stations; it takes no input and
    ''' changes no state.
    ''' </summary>
    Sub M_Popup_Message_01()
        Dim X_Ret_Msg As String = "This Feature is available at PC Station ONLY.......!"
        Dim objMsg1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Ret_Msg, "", True, 0, True)
        objMsg1.ShowDialog()
        objMsg1.Dispose()
        Exit Sub
    End Sub

End Module
