' Prints kitchen order tickets (KOTs) and routes invoice printing, and also holds helpers for
' process and window lookup, the local IPv4 address, font rescaling, a user-right check with an
' authorizer override, the shared progress form, SQL date literals and PLU barcode parsing. Most
' routines read rows through GetDataSet and return results or draw output without keeping state of
' their own. Behaviour depends on module-level settings in M_Company_Data and M_FI_StationMaster.
' The KOT page handler reads its table, printer and record number from module variables, so these
' must be set before printing starts. ShowPrograssForm_Open2 and the two Close routines show and
' hide the same progress form instance, X_MsgBoxThinkSoft_Processing.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Net.NetworkInformation
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System.Net.Dns
Imports System.Net
Imports System.Net.Sockets
Partial Module Main

    ''' <summary>
    ''' PrintPage handler that lays out one KOT. It draws the header fields from the visible
    ''' Grp_Header design rows, then ITEM/QTY headings and a rule, then one block per KOT row, then
    ''' a footer with the note, server time, steward and record id. It never sets args.HasMorePages,
    ''' so the job ends after this single page however many rows there are.
    ''' </summary>
    Private Sub M_Proc_Print_KOT_01_BOSNIA(ByVal sender As Object, ByVal args As System.Drawing.Printing.PrintPageEventArgs)
        Dim X_SQL_CMD As String = ""
        Dim x_Err_String As String = ""
        Dim x_Record_id As Long
        Dim x_ds As New DataSet
        Dim x_ds_Details As New DataSet
        Dim x_ds_FORMAT As New DataSet
        Dim X_ds_PRN_DETAILS As New DataSet
        Dim Font As New Font("Arial", 11)
        Dim Y_axis As Double = 0
        Dim X_Axis As Double = 0
        Dim X_Print_String As String = ""
        Dim X_Print_String2 As String = ""
        Dim StrFormat As New StringFormat
        Dim BoundaryPaths As System.Drawing.Brush
        BoundaryPaths = Brushes.Black

        Dim x_Left1, x_Left2, x_Left3, x_top1, x_top2, x_top3, x_top4, x_height, x_Width, x_Y_Axis_For_Details As Single
        Dim X_Height1, X_Height2, X_Height3 As SizeF
        Dim x_Y_Axis_While_Printing_Detail_Starts As Single
        Dim X_Text As String = ""
        Dim xOUTLET As String = ""
        Dim xDESIG As String = ""
        Dim X_Item_Desc1, X_Item_Desc2 As String

        ' Apostrophes in the printer name are doubled to keep the SQL literal intact. The record
        ' number is concatenated as-is.
        X_SQL_CMD = "select * from " & XXX_KOT_Table_Name_BOSNIA & " where Printer_Name ='" & XXX_KOT_Printer_Name.Trim.Replace("'", "''") & "'" & " and Record_no =" & M_Proc_Print_KOT_01_Record_no

        x_ds = GetDataSet(X_SQL_CMD, x_Err_String, "", True)
        X_SQL_CMD = "select * from FI_KOT_FOMAT_DESIGN WHERE F_REPORT_PART='Grp_Header' AND F_VISIBLE='True'"
        x_ds_FORMAT = GetDataSet(X_SQL_CMD, x_Err_String, "", True)
        ' Y_axis and X_Axis start at 0 and nothing else in this method assigns them. Every header
        ' draw therefore uses whatever values they hold after the M_Proc_Print_Invoice_02 call for
        ' that design row.
        For x_i As Int16 = 0 To x_ds_FORMAT.Tables(0).Rows.Count - 1
            X_Print_String = ""

            M_Proc_Print_Invoice_02(x_ds_FORMAT, x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_NAME").ToString.Trim, Font, Y_axis, X_Axis, BoundaryPaths, StrFormat, "")

            X_Print_String = M_Proc_Print_Invoice_03(x_ds_FORMAT, x_ds, x_i)
            If X_Print_String.Trim <> "" Then
                ' A header field whose text is exactly "LINE" becomes a horizontal rule, and the
                ' item headings will start one text height below it. If no field yields LINE,
                ' x_Y_Axis_While_Printing_Detail_Starts stays 0 and the headings print at the top
                ' of the page.
                If X_Print_String.Trim = "LINE" Then
                    args.Graphics.DrawLine(Pens.Black, 0, CSng(Y_axis), CSng(X_Axis + 350), CSng(Y_axis))
                    x_Y_Axis_While_Printing_Detail_Starts = Y_axis + Val(args.Graphics.MeasureString(X_Print_String, Font).Height.ToString.Trim)
                Else
                    args.Graphics.DrawString(X_Print_String, Font, BoundaryPaths, X_Axis, Y_axis, StrFormat)
                End If
            End If
        Next
        '===================================== 
        X_SQL_CMD = "select * from FI_KOT_FOMAT_DESIGN WHERE F_REPORT_PART='Grp_Detail' AND F_VISIBLE='True'"
        x_ds_FORMAT = GetDataSet(X_SQL_CMD, x_Err_String, "", True)
        ' Needs at least one visible Grp_Detail design row, because Rows(0) throws on an empty
        ' table.
        x_Y_Axis_For_Details = x_ds_FORMAT.Tables(0).Rows(0).Item("F_TOP").ToString.Trim

        ' Column positions come from the design rows named TXT_ITEM_TEXT and TXT_QTY_TEXT. A
        ' missing name leaves that column at 0,0, and a duplicated name lets the last row win.
        For x_i As Int16 = 0 To x_ds_FORMAT.Tables(0).Rows.Count - 1
            If x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_NAME").ToString.Trim = "TXT_ITEM_TEXT" Then
                x_Left1 = x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_LEFT").ToString.Trim
                x_top1 = x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_TOP").ToString.Trim
            End If
            If x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_NAME").ToString.Trim = "TXT_QTY_TEXT" Then
                x_Left2 = x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_LEFT").ToString.Trim
                x_top2 = x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_TOP").ToString.Trim
            End If
        Next
        '--------------------------------
        X_Print_String = "ITEM"
        M_Proc_Print_Invoice_02(x_ds_FORMAT, "TXT_ITEM_TEXT", Font, Y_axis, X_Axis, BoundaryPaths, StrFormat, "")
        ' Headings are drawn at the detail-start y. The item rows below start instead at the F_TOP
        ' values stored in the design table.
        args.Graphics.DrawString(X_Print_String, Font, BoundaryPaths, x_Left1, x_Y_Axis_While_Printing_Detail_Starts, StrFormat)
        '-----------------------------
        X_Print_String = "QTY"
        M_Proc_Print_Invoice_02(x_ds_FORMAT, "TXT_QTY_TEXT", Font, Y_axis, X_Axis, BoundaryPaths, StrFormat, "")
        args.Graphics.DrawString(X_Print_String, Font, BoundaryPaths, x_Left2, x_Y_Axis_While_Printing_Detail_Starts, StrFormat)
        '----------------------
        x_Y_Axis_While_Printing_Detail_Starts = x_Y_Axis_While_Printing_Detail_Starts + Val(args.Graphics.MeasureString(X_Print_String, Font).Height.ToString.Trim)

        X_Height1.Height = Val(args.Graphics.MeasureString(X_Print_String, Font).Height.ToString.Trim)
        args.Graphics.DrawLine(Pens.Black, 0, x_Y_Axis_While_Printing_Detail_Starts, 350, x_Y_Axis_While_Printing_Detail_Starts)
        '------------------------------------------------------------

        For x_i As Int16 = 0 To x_ds.Tables(0).Rows.Count - 1

            M_Proc_Print_Invoice_02(x_ds_FORMAT, "TXT_ITEM_TEXT", Font, Y_axis, X_Axis, BoundaryPaths, StrFormat, "")
            X_Print_String = x_ds.Tables(0).Rows(x_i).Item("ITEM_desc").ToString.Trim
            ' When the trimmed description exceeds M_Max_Item_Desc_Charactors_In_Line, line one
            ' takes the first 19 characters and line two starts at index 19. For example, with
            ' that limit at 19 and a 30-character description, line two is the remaining 11
            ' characters.
            If Val(X_Print_String.Trim.Length) > M_Max_Item_Desc_Charactors_In_Line Then
                X_Item_Desc1 = X_Print_String.Substring(0, 19)
                X_Item_Desc2 = X_Print_String.Substring(19, X_Print_String.Trim.Length - M_Max_Item_Desc_Charactors_In_Line)
            Else
                ' Short descriptions print whole on one line, and the second line stays empty so
                ' nothing extra is drawn.
                X_Item_Desc1 = X_Print_String.Substring(0, X_Print_String.Trim.Length)
                X_Item_Desc2 = ""
            End If

            args.Graphics.DrawString(X_Item_Desc1, Font, BoundaryPaths, x_Left1, x_top1, StrFormat)
            X_Height1 = args.Graphics.MeasureString(X_Item_Desc1, Font)
            '-------------------------------------
            M_Proc_Print_Invoice_02(x_ds_FORMAT, "TXT_QTY_TEXT", Font, Y_axis, X_Axis, BoundaryPaths, StrFormat, "")
            X_Print_String = x_ds.Tables(0).Rows(x_i).Item("QTY").ToString.Trim

            args.Graphics.DrawString(X_Print_String, Font, BoundaryPaths, x_Left2, x_top2, StrFormat)
            X_Height2 = args.Graphics.MeasureString(X_Print_String, Font)

            ' Keeps the taller of the item and quantity heights, so the next row clears both
            ' cells. If the item measures 18 and the qty 20, both tops move down 20.
            If Val(X_Height2.Height.ToString.Trim) > Val(X_Height1.Height.ToString.Trim) Then
                X_Height1 = X_Height2
            End If
            '---------------------------------------------------------------------------
            M_Proc_Print_Invoice_02(x_ds_FORMAT, "TXT_VALUE_TEXT", Font, Y_axis, X_Axis, BoundaryPaths, StrFormat, "")

            x_top1 = x_top1 + Val(X_Height1.Height.ToString.Trim)
            x_top2 = x_top2 + Val(X_Height1.Height.ToString.Trim)
            ' The wrapped second line goes under the item column, and both tops advance by its
            ' height to keep the qty column level with the item column.
            If X_Item_Desc2.Trim <> "" Then
                M_Proc_Print_Invoice_02(x_ds_FORMAT, "TXT_ITEM_TEXT", Font, Y_axis, X_Axis, BoundaryPaths, StrFormat, "")

                args.Graphics.DrawString(X_Item_Desc2, Font, BoundaryPaths, x_Left1, x_top1, StrFormat)
                X_Height3 = args.Graphics.MeasureString(X_Item_Desc2, Font)
                x_top1 = x_top1 + Val(X_Height3.Height.ToString.Trim)
                x_top2 = x_top2 + Val(X_Height3.Height.ToString.Trim)

            End If
            '------------------------------
            X_Print_String = x_ds.Tables(0).Rows(x_i).Item("Desc_other_Language").ToString.Trim
            ' A non-empty other-language description is added as a further line under the item,
            ' advancing both tops the same way.
            If X_Print_String.Trim <> "" Then
                M_Proc_Print_Invoice_02(x_ds_FORMAT, "TXT_ITEM_TEXT", Font, Y_axis, X_Axis, BoundaryPaths, StrFormat, "")

                args.Graphics.DrawString(X_Print_String, Font, BoundaryPaths, x_Left1, x_top1, StrFormat)
                X_Height3 = args.Graphics.MeasureString(X_Print_String, Font)
                x_top1 = x_top1 + Val(X_Height3.Height.ToString.Trim)
                x_top2 = x_top2 + Val(X_Height3.Height.ToString.Trim)

            End If
        Next
        '---------
        args.Graphics.DrawLine(Pens.Black, 0, x_top1, x_Left1 + 350, x_top1)
        '---------
        x_top1 = x_top1 + Val(args.Graphics.MeasureString(".", Font).Height.ToString.Trim)

        ' The footer reads Rows(0) of the KOT data, so a KOT with no rows throws here. The bill
        ' note is printed only when it is non-empty.
        If x_ds.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim <> "" Then
            X_SQL_CMD = "Ref.:" & x_ds.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim
            args.Graphics.DrawString(X_SQL_CMD, Font, BoundaryPaths, x_Left1, x_top1)
            x_top1 = x_top1 + Val(args.Graphics.MeasureString(X_SQL_CMD, Font).Height.ToString.Trim)
        End If
        ' The timestamp comes from M_Proc_Get_Server_Date_Time rather than the local clock,
        ' formatted in 12-hour time with AM/PM.
        Dim X_Date_Time_Now As System.DateTime = M_Proc_Get_Server_Date_Time()
        X_SQL_CMD = "DT: " & Format(X_Date_Time_Now, "dd-MMM-yyyy hh:mm:ss tt")
        args.Graphics.DrawString(X_SQL_CMD, Font, BoundaryPaths, x_Left1, x_top1)
        x_top1 = x_top1 + Val(args.Graphics.MeasureString(X_SQL_CMD, Font).Height.ToString.Trim)

        ' Three "." lines are printed as visible spacer rows, each advancing x_top1 by its
        ' measured height.
        X_SQL_CMD = "."
        args.Graphics.DrawString(X_SQL_CMD, Font, BoundaryPaths, x_Left1, x_top1)
        x_top1 = x_top1 + Val(args.Graphics.MeasureString(X_SQL_CMD, Font).Height.ToString.Trim)
        args.Graphics.DrawString(X_SQL_CMD, Font, BoundaryPaths, x_Left1, x_top1)
        x_top1 = x_top1 + Val(args.Graphics.MeasureString(X_SQL_CMD, Font).Height.ToString.Trim)
        args.Graphics.DrawString(X_SQL_CMD, Font, BoundaryPaths, x_Left1, x_top1)
        x_top1 = x_top1 + Val(args.Graphics.MeasureString(X_SQL_CMD, Font).Height.ToString.Trim)

        '------------------------------------------
        X_SQL_CMD = "Steward : " & x_ds.Tables(0).Rows(0).Item("UserName2").ToString.Trim
        args.Graphics.DrawString(X_SQL_CMD, Font, BoundaryPaths, x_Left1, x_top1)
        x_top1 = x_top1 + Val(args.Graphics.MeasureString(X_SQL_CMD, Font).Height.ToString.Trim)
        ' Unlike the other footer lines, the record id is placed at X_Axis with StrFormat rather
        ' than at x_Left1.
        X_Print_String = "Record ID : " & M_Proc_Print_KOT_01_Record_no
        args.Graphics.DrawString(X_Print_String, Font, BoundaryPaths, X_Axis, x_top1, StrFormat)
        x_top1 = x_top1 + Val(args.Graphics.MeasureString(X_Print_String, Font).Height.ToString.Trim)
        X_SQL_CMD = ".."
        args.Graphics.DrawString(X_SQL_CMD, Font, BoundaryPaths, x_Left1, x_top1)
        x_top1 = x_top1 + Val(args.Graphics.MeasureString(X_SQL_CMD, Font).Height.ToString.Trim)
        ' Only the Font and StringFormat created here are disposed. Brushes.Black and Pens.Black
        ' are shared system objects and are left alone.
        Font.Dispose()
        StrFormat.Dispose()

    End Sub


    ''' <summary>
    ''' Builds a text report of local processes (".") that have a main window title, with a
    ''' title/ID/name block per process separated by blank lines. Processes whose properties throw,
    ''' for example on access denial, are skipped by the empty Catch. An empty string means no
    ''' titled windows were found.
    ''' </summary>
    Public Function getApplications() As String

        Dim output As New Text.StringBuilder
        Dim ourObj As New Process
        For Each ourObj In Process.GetProcesses(".")
            Try
                ' Checking the window has a title is not vital, as you'll see 
                ' sometimes the process.ProcessName propery is different 
                ' to the actual title on the window, such as with Firefox
                ' which has a ProcessName of firefox, whereas the window
                ' title will be like : My Home Page - Mozilla Firefox
                If ourObj.MainWindowTitle.Length > 0 Then
                    ' Just using output.AppendLine is fine, but we actually ned to
                    ' create the full string "Window Title: Bla bla bla" and the
                    ' appendline from there, otherwise as soon as we started
                    ' appending information for the current processes, it'll stick
                    ' it on the line with the Window Title
                    output.Append("Window Title:  " & ourObj.MainWindowTitle.ToString & Environment.NewLine)
                    output.Append("Window ID:  " & ourObj.Id.ToString.Trim & Environment.NewLine)
                    output.Append("Process Name:  " & ourObj.ProcessName.ToString & Environment.NewLine)
                    output.Append(Environment.NewLine)
                End If

            Catch
            End Try
        Next

        Return output.ToString()

    End Function
    ''' <summary>
    ''' FindWindow matches on class name and caption, and a handle of 0 means nothing matched, in
    ''' which case the method does nothing. A found window is brought to the foreground and then
    ''' restored if minimized or shown otherwise.
    ''' </summary>
    Public Sub FocusWindow(ByVal strWindowCaption As String, ByVal strClassName As String)
        Dim lt_hwnd As Integer
        lt_hwnd = FindWindow(strClassName, strWindowCaption)

        If lt_hwnd > 0 Then
            SetForegroundWindow(lt_hwnd)

            If IsIconic(lt_hwnd) Then
                ' SW_RESTORE restores a minimized window; SW_SHOW shows it at its current size and place.
                ShowWindow(lt_hwnd, SW_RESTORE)
            Else
                ShowWindow(lt_hwnd, SW_SHOW)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns the name of the first process, in GetProcesses order, that has a window title and
    ''' whose process name contains X_Application_Name, checked with InStr. It returns "" when none
    ''' matches. Processes that throw while being read are skipped.
    ''' </summary>
    Public Function getApplicationsByNAME(ByVal X_Application_Name As String) As String

        Dim ourObj As New Process
        For Each ourObj In Process.GetProcesses(".")
            Try
                ' Checking the window has a title is not vital, as you'll see 
                ' sometimes the process.ProcessName propery is different 
                ' to the actual title on the window, such as with Firefox
                ' which has a ProcessName of firefox, whereas the window
                ' title will be like : My Home Page - Mozilla Firefox
                If ourObj.MainWindowTitle.Length > 0 Then
                    If InStr(ourObj.ProcessName, X_Application_Name) > 0 Then
                        getApplicationsByNAME = ourObj.ProcessName
                        Exit Function
                    End If
                End If

            Catch
            End Try
        Next

        getApplicationsByNAME = ""

    End Function
    ''' <summary>
    ''' Resolves this host's DNS entry and returns the first IPv4 address, skipping IPv6 entries. If
    ''' there is none it returns the literal text "NULL", not Nothing.
    ''' </summary>
    Public Function ReturnLocalIP() As String
        Dim host As IPHostEntry
        host = Dns.GetHostEntry(Dns.GetHostName())
        For Each ip As IPAddress In host.AddressList
            If ip.AddressFamily = AddressFamily.InterNetwork Then
                ReturnLocalIP = ip.ToString()
                Exit Function
            End If
        Next
        ReturnLocalIP = "NULL"
    End Function
    ''' <summary>
    ''' Runs only when the company setting KOT_REQUIRED is exactly "Yes". It then prints only the
    ''' highest KOTNO recorded against the invoice via Print_KOT_FROM_DLL. A query error, no rows, a
    ''' NULL max (no lines) or a non-positive number all end silently without printing.
    ''' </summary>
    Public Sub M_PRINT_KOT_WITH_INVOICE_REF_NO(ByVal X_Invoice_No As Long)
        Dim X_SQL_CMD As String = ""
        Dim x_Err_String As String = ""
        Dim x_MAX_KOTNO As Long
        Dim x_ds As New DataSet

        If M_Company_Data.KOT_REQUIRED.Trim = "Yes" Then

            ' Sets the progress caption but does not show the form; that is left to the caller's
            ' use of ShowPrograssForm_Open2.
            X_MsgBoxThinkSoft_Processing.lbl_Caption.Text = "KOT Printing"

            X_SQL_CMD = "select max(KOTNO) from FI_giisftr where ref_no =" & X_Invoice_No
            x_ds = GetDataSet(X_SQL_CMD, x_Err_String, "", True)
            If x_Err_String.Trim = "" Then
                If x_ds.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(x_ds.Tables(0).Rows(0).Item(0)) = False Then
                        x_MAX_KOTNO = Val(x_ds.Tables(0).Rows(0).Item(0))
                        If x_MAX_KOTNO > 0 Then
                            Print_KOT_FROM_DLL(x_MAX_KOTNO)
                        End If
                    End If
                End If
            End If
        End If
        x_ds.Dispose() : x_ds = Nothing

    End Sub
    ''' <summary>
    ''' Scales the font of direct children of X_Parent_Control whose type exactly equals the library
    ''' control type. Subclasses, other controls and nested children are untouched. For example,
    ''' 10pt with M_Form_Ratio_Height 1.2 becomes 10 × 1.2 × 0.98 = 11.76pt. Each call multiplies
    ''' the current size again, so repeated calls compound.
    ''' </summary>
    Public Sub M_Proc_Change_Font_Size(ByVal X_Parent_Control As System.Windows.Forms.Control)
        For Each X_Control As System.Windows.Forms.Control In X_Parent_Control.Controls
            If X_Control.GetType Is GetType(ThinkSoftLib001.ThinkSoftLib001) Then
                Dim X_Font_Name As String = X_Control.Font.Name
                Dim X_Font_Size As Single = X_Control.Font.Size * M_Form_Ratio_Height * 0.98
                Dim X_Font_Style As String = X_Control.Font.Style
                Dim X_Font_Style_New As FontStyle = X_Control.Font.Style
                Dim My_Font = New System.Drawing.Font(X_Font_Name, X_Font_Size, X_Font_Style_New)
                X_Control.Font = My_Font
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns True when the current user may perform right X_Right_Cd. Otherwise it asks for an
    ''' authorize code and accepts a user with that code who holds the right or who is user 1.
    ''' X_Passed_UserID reports who authorized: 0 when the current user held the right, or the
    ''' authorizer's id.
    ''' </summary>
    Function M_Proc_Check_Right_Of_Action(ByVal X_Right_Cd As Integer, ByRef X_Passed_UserID As Integer, ByRef X_Error_Message As String) As Boolean
        Dim X_SQL_CMD As String = ""
        Dim x_Err_String As String = ""
        Dim x_ds As New DataSet
        Dim X_Authorize_User_UserID As Integer = 0
        Dim X_Authorize_Code As String = ""
        Dim X_WHITE_CODE As Long = 0

        ' User 1 passes before any query, and X_Passed_UserID and X_Error_Message are left as the
        ' caller passed them.
        If M_User_ID = 1 Then Return True
        X_SQL_CMD = "select user_id from  FI_User_Rights_Master where user_id=" & M_User_ID & " and right_Id =" & X_Right_Cd
        x_ds = GetDataSet(X_SQL_CMD, x_Err_String, "", True)

        ' x_Err_String is not checked, so this relies on GetDataSet always returning a Tables(0).
        If x_ds.Tables(0).Rows.Count = 0 Then
            M_Proc_Get_Authorize_Code(X_Authorize_Code, X_WHITE_CODE, True, X_Right_Cd)
            ' An empty code means the prompt produced nothing. The result is False with
            ' X_Error_Message left unchanged.
            If X_Authorize_Code = "" Then
                X_Passed_UserID = 0
                Return False
            End If
            ' Non-numeric characters are stripped before matching, so a code like "12-34" is
            ' looked up as "1234".
            X_Authorize_Code = M_Proc_Remove_Non_Numeric_Charactor(X_Authorize_Code)

            X_SQL_CMD = "select user_id from  FI_USERMAST where Authorize_Code='" & X_Authorize_Code & "'"
            x_ds = GetDataSet(X_SQL_CMD, x_Err_String, "", True)
            If x_ds.Tables(0).Rows.Count = 0 Then
                X_Error_Message = "Sorry User Not Found......!"
                X_Passed_UserID = 0
                Return False
            End If

            ' If several users share the code, the first returned row decides.
            X_Authorize_User_UserID = x_ds.Tables(0).Rows(0).Item(0)
            If X_Authorize_User_UserID <> 1 Then
                X_SQL_CMD = "select user_id from  FI_User_Rights_Master where user_id=" & X_Authorize_User_UserID & " and right_Id =" & X_Right_Cd
                x_ds = GetDataSet(X_SQL_CMD, x_Err_String, "", True)
                If x_ds.Tables(0).Rows.Count = 0 Then
                    X_Passed_UserID = 0
                    X_Error_Message = "Sorry Access Denied ...........!"
                    Return False
                Else
                    X_Passed_UserID = X_Authorize_User_UserID
                    X_Error_Message = ""
                    Return True
                End If
            Else
                X_Passed_UserID = 1
                X_Error_Message = ""
                Return True
            End If

        Else
            ' X_Authorize_User_UserID is still 0 on this path, so a user acting on their own right
            ' reports 0.
            X_Passed_UserID = X_Authorize_User_UserID
            X_Error_Message = ""
            Return True
        End If

    End Function
    ''' <summary>
    ''' Routes on the station's BillPrintFormat, compared exactly after trimming. "Design" requires
    ''' at least one saved visible Grp_Header row in FI_BILL_FORMAT_DESIGN, "Crystal" goes to the
    ''' Crystal Reports path, and any other value only shows a message.
    ''' </summary>
    Public Sub M_Proc_Print_Invoice_Start(ByVal X_Invoice_No As Long)
        If M_FI_StationMaster.BillPrintFormat.Trim = "Design" Then
            Dim X_SQL_CMD As String = ""
            Dim x_Err_String As String = ""
            Dim ds_Table_Structure As New DataSet
            X_SQL_CMD = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Header' AND F_VISIBLE='True' ORDER BY F_TOP"
            ds_Table_Structure = GetDataSet(X_SQL_CMD, x_Err_String, "", True)
            If x_Err_String.Trim <> "" Then
                Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, x_Err_String, "", True, eMessage_Type.Critical, True)
                X_MsgBox.ShowDialog()
                X_MsgBox.Dispose()
            Else
                If ds_Table_Structure.Tables(0).Rows.Count = 0 Then
                    Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Save First Invoice Design Format..........!", "", True, eMessage_Type.Critical, True)
                    X_MsgBox.ShowDialog()
                    X_MsgBox.Dispose()
                Else
                    ' Lets pending UI messages, such as the closing dialog, process before
                    ' printing takes over the thread.
                    Application.DoEvents()
                    M_Proc_Print_Invoice(X_Invoice_No, "", "")
                    ds_Table_Structure.Dispose()
                End If
            End If
        ElseIf M_FI_StationMaster.BillPrintFormat.Trim = "Crystal" Then
            M_Proc_Print_Invoice_CRYSTAL(X_Invoice_No, "Invoice")
        Else
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Please change printing format to Design/Crystal in Station Master Screen.....", "", True, eMessage_Type.Critical, True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Empty body, so calling it has no effect.
    ''' </summary>
    Public Sub ShowPrograssForm_Open()
    End Sub
    ''' <summary>
    ''' Resets the counter, enables the timer flag, sets the caption and shows the shared form
    ''' modeless and topmost. Refresh and DoEvents make it paint now, even though the caller goes on
    ''' to block the UI thread.
    ''' </summary>
    Public Sub ShowPrograssForm_Open2(ByVal X_lbl_Caption As String)
        Application.DoEvents()
        X_MsgBoxThinkSoft_Processing.X_Time_Count = 0
        X_MsgBoxThinkSoft_Processing.X_Timer_Should_Be = True
        X_MsgBoxThinkSoft_Processing.lbl_Caption.Text = X_lbl_Caption
        X_MsgBoxThinkSoft_Processing.Show()
        X_MsgBoxThinkSoft_Processing.TopMost = True
        X_MsgBoxThinkSoft_Processing.Refresh()
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Hides the form rather than disposing it, so ShowPrograssForm_Open2 can show the same
    ''' instance again. The caption is kept, and ShowPrograssForm_Close2 differs only in also
    ''' clearing it.
    ''' </summary>
    Public Sub ShowPrograssForm_Close()
        Application.DoEvents()
        X_MsgBoxThinkSoft_Processing.X_Timer_Should_Be = False
        X_MsgBoxThinkSoft_Processing.X_Time_Count = 0
        X_MsgBoxThinkSoft_Processing.lbl_Count.Text = ""
        X_MsgBoxThinkSoft_Processing.Timer1.Enabled = False
        X_MsgBoxThinkSoft_Processing.Hide()
    End Sub
    Public Sub ShowPrograssForm_Close2()
        Application.DoEvents()
        X_MsgBoxThinkSoft_Processing.X_Timer_Should_Be = False
        X_MsgBoxThinkSoft_Processing.X_Time_Count = 0
        X_MsgBoxThinkSoft_Processing.lbl_Caption.Text = ""
        X_MsgBoxThinkSoft_Processing.lbl_Count.Text = ""
        X_MsgBoxThinkSoft_Processing.Timer1.Enabled = False
        X_MsgBoxThinkSoft_Processing.Hide()
    End Sub
    ''' <summary>
    ''' Builds a SQL date literal from day, abbreviated month name and year, with the day not
    ''' zero-padded. The month name comes from MonthName and so follows the current culture. With
    ''' the flag set, the time is fixed at 23:59, the last minute of that day. The literal is
    ''' wrapped in # for MS Access and in quotes otherwise.
    ''' </summary>
    Public Function M_Proc_Date_Seperator_Add(ByVal X_Str As Date, ByVal X_Add_Time_Required As Boolean) As String
        Dim X_Return_String As String = ""
        If X_Add_Time_Required = True Then
            X_Return_String = X_Str.Day & "-" & MonthName(X_Str.Month, True) & "-" & X_Str.Year & " " & "23:59"
        Else
            X_Return_String = X_Str.Day & "-" & MonthName(X_Str.Month, True) & "-" & X_Str.Year
        End If
        If M_MS_Access_Database = True Then Return "#" & X_Return_String & "#" Else Return "'" & X_Return_String & "'"

    End Function
    'this for standard plu return item cd from plu 
    Public Function Get_Item_Code_From_PLU_Standard(ByVal X_Item_Code As String, ByRef Return_Item_code As String, ByRef Return_Price As Double, ByRef Return_Qty As Double, ByRef X_Item_Desc As String, ByRef xItemID As Long) As String
        ' Parses a scanned PLU code by station-configured 1-based positions. It returns the item
        ' code and fills the ByRef price, quantity, description and id, or returns "" if the item
        ' code length setting is 0, the item is not found, the lookup fails, or the amount field
        ' is zero.
        Dim xItem_CD_From_Scanne, xItem_CD_From_PLU_START As String
        Dim xx_Str As String
        Dim xWeight_Start As String

        Dim x_ds As New DataSet
        Dim X_SQL_CMD As String = ""
        Dim X_Err_String As String = ""
        Dim xRate_In_QR As String = ""
        Dim Xweight_In_QR As String = ""
        Dim xPrice As String = ""

        Get_Item_Code_From_PLU_Standard = ""
        If Val(M_FI_StationMaster.PLU_ITEM_CD_LENGTH) > 0 Then
            xItem_CD_From_PLU_START = Mid(X_Item_Code, M_FI_StationMaster.PLU_ITEM_CD_START, M_FI_StationMaster.PLU_ITEM_CD_LENGTH)
            X_SQL_CMD = "select item_desc,unit,sale_price,ACTIVE_INACTIVE,itemID from FI_itmmast where  "
            X_SQL_CMD = X_SQL_CMD & " item_cd ='" & Trim(xItem_CD_From_PLU_START).Replace("'", "''") & "'"
        Else
            GoTo EndProc
        End If

        x_ds = GetDataSet(X_SQL_CMD, X_Err_String, "", True)

        If X_Err_String.Trim = "" Then
            If x_ds.Tables(0).Rows.Count > 0 Then
                ' Description and id are filled as soon as the item is found, even on the amount
                ' path that later returns "".
                xItemID = x_ds.Tables(0).Rows(0).Item("ItemID").ToString.Trim
                X_Item_Desc = x_ds.Tables(0).Rows(0).Item("item_desc").ToString.Trim
                ' Weight mode applies when both weight start and weight length are set, and the
                ' digits are read in thousandths. For example, "01250" gives a quantity of 1.25.
                If (M_FI_StationMaster.PLU_WEIGHT_START > 0 And M_FI_StationMaster.PLU_WEIGHT_LENGTH > 0) Then
                    Xweight_In_QR = Mid(X_Item_Code, M_FI_StationMaster.PLU_WEIGHT_START, M_FI_StationMaster.PLU_WEIGHT_LENGTH)

                    ' A rate embedded in the code overrides sale_price. Its digits are divided by
                    ' 100 when Rate_Decimal is 2 and by 1000 otherwise, so "0450" becomes 4.5 or
                    ' 0.45. Dividing a String relies on Option Strict Off, and non-numeric digits
                    ' throw.
                    If M_FI_StationMaster.PLU_RATE_START > 0 And M_FI_StationMaster.PLU_RATE_LENGTH > 0 Then
                        xRate_In_QR = Mid(X_Item_Code, M_FI_StationMaster.PLU_RATE_START, M_FI_StationMaster.PLU_RATE_LENGTH)
                        If M_Company_Data.Rate_Decimal = 2 Then
                            xRate_In_QR = xRate_In_QR / 100
                        Else
                            xRate_In_QR = xRate_In_QR / 1000
                        End If

                        xPrice = Val(xRate_In_QR)
                    Else
                        xPrice = Val(x_ds.Tables(0).Rows(0).Item("sale_price").ToString.Trim)
                    End If

                    Xweight_In_QR = Xweight_In_QR / 1000

                    Return_Item_code = xItem_CD_From_PLU_START
                    Return_Price = xPrice
                    Return_Qty = Xweight_In_QR
                    Get_Item_Code_From_PLU_Standard = xItem_CD_From_PLU_START
                Else
                    'this is amount 
                    xx_Str = Mid(X_Item_Code, M_FI_StationMaster.PLU_AMOUNT_START, M_FI_StationMaster.PLU_AMOUNT_LENGTH)
                    If Val(xx_Str) > 0 Then
                        If M_Company_Data.Decimals = 2 Then
                            xx_Str = Mid(xx_Str, 1, Len(xx_Str) - 2) & "." & Right(xx_Str, 2)
                        ElseIf M_Company_Data.Decimals = 3 Then
                            xx_Str = Mid(xx_Str, 1, Len(xx_Str) - 3) & "." & Right(xx_Str, 3)
                        End If
                        ' With a positive sale_price, the amount is turned into a quantity, for
                        ' example 12.50 / 5.00 = 2.5. Without a price, one unit is sold at the
                        ' scanned amount.
                        If Val(x_ds.Tables(0).Rows(0).Item("sale_price").ToString.Trim) > 0 Then
                            'qty
                            Return_Item_code = xItem_CD_From_PLU_START
                            Return_Price = Val(x_ds.Tables(0).Rows(0).Item("sale_price").ToString.Trim)
                            Return_Qty = Val(xx_Str) / Val(Val(x_ds.Tables(0).Rows(0).Item("sale_price").ToString.Trim))
                        Else
                            'amount
                            Return_Item_code = xItem_CD_From_PLU_START
                            Return_Qty = 1
                            Return_Price = xx_Str

                        End If
                        X_Item_Desc = x_ds.Tables(0).Rows(0).Item("item_desc").ToString.Trim
                        xItemID = x_ds.Tables(0).Rows(0).Item("ItemID").ToString.Trim
                        Get_Item_Code_From_PLU_Standard = xItem_CD_From_PLU_START
                        Exit Function
                    End If
                End If

            End If
        End If

' The function's result stays "" from its first assignment. On the early-exit path the ByRef
' outputs keep the caller's values.
EndProc:
    End Function
End Module
