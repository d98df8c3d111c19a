' Lets a user pick a date range and a filter mode, "Cashier Date" or "Settled Date", then runs one
' of several sale reports and shows the returned DataSet in Frm_Report_Viewer. The reports come
' from a Reports or PrisaTroTrans object built from the session details the constructor stores,
' and the viewer gets a layout key made from the form's name plus a suffix. The export button runs
' the item-wise sale summary, binds it to grid fg1 and saves it as a .csv file in the folder typed
' in Txt_Export_AT. That folder lives in the Export_AT column of FI_StationMaster: Load reads it,
' adding the column first if it is missing, and the exit button writes it back before disposing
' the form. Most handlers share the form-level X_Str, X_Error and X_Ds fields. They clear X_Error,
' call one report method, then check the error text, a Nothing DataSet and an empty first table,
' in that order.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing
Imports System.DateTime
Imports System.IO
Imports System.IO.File
Public Class Frm_Export_Sale_To_Tally
#Region "Defining Variables 30-7-2011"
    ''' <summary>
    ''' Scratch SQL text shared by Load, the exit button and the consolidated summary; after any
    ''' handler it simply holds the last statement built.
    ''' </summary>
    Dim X_Str As String = ""
    ''' <summary>
    ''' Error text filled by GetDataSet, ExecuteSQL and the report methods it is passed to; handlers
    ''' treat a blank, after trimming, as success and show anything else in a message box.
    ''' </summary>
    Dim X_Error As String = ""
    ''' <summary>
    ''' Last DataSet fetched by whichever handler ran most recently; handlers overwrite it freely,
    ''' and the consolidated summary clears, disposes and reloads it several times within one run.
    ''' </summary>
    Dim X_Ds As New DataSet
    ''' <summary>
    ''' Custom display format applied to both date pickers in Load; it affects only what the user
    ''' sees, because the handlers build their own "dd-MMM-yyyy" strings for queries.
    ''' </summary>
    Dim XX_DateFormat As String
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    ''' <summary>
    ''' Only the consolidated summary hands this field to Reports; every other handler passes
    ''' M_User_PassWord in the same position.
    ''' </summary>
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    Dim XX_StationID As Integer
    Dim XX_LanguageID As Integer
    ''' <summary>
    ''' Filled by a query at field-initialisation time, before the constructor body runs, so
    ''' building the form already hits FI_Company_MASTER and can pop a message box if that read
    ''' fails.
    ''' </summary>
    Dim XX_TAX_Country As String = M_Get_TAX_Country()
    ''' <summary>
    ''' Remembers the last non-blank location choice from the discounted-bill report and seeds the
    ''' selection dialog with it next time, so the previous pick survives between runs of that
    ''' report while the form is open.
    ''' </summary>
    Dim XX_Selected_Locations As String
#End Region
    ''' <summary>
    ''' Stores the connection and session details; every report handler passes them on to Reports or
    ''' PrisaTroTrans.
    ''' </summary>
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer, ByVal X_LanguageID As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_DateFormat = X_DateFormat

        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        X_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_StationID = X_StationID
        XX_LanguageID = X_LanguageID
        ' Refreshes the shared company tag from FI_Company_MASTER on every construction; it
        ' becomes an empty string when there is no row or the value is null.
        M_Company_Tag = M_Proc_Get_Company_Tag()
    End Sub

    Private Sub Frm_Export_Sale_To_Tally_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed


    End Sub

    Private Sub Frm_Export_Sale_To_Tally_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    ''' <summary>
    ''' Prepares the form: ensures the Export_AT column exists and loads the saved folder, fills the
    ''' mode combo, sets both pickers to today's full day, resizes, and swaps captions for
    ''' non-default languages.
    ''' </summary>
    Private Sub Frm_Export_Sale_To_Tally_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        X_Str = "select Export_AT from FI_StationMaster"
        ' The select doubles as a schema probe: any error text is taken to mean the Export_AT
        ' column is missing, so the column is added rather than read.
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim <> "" Then
            X_Str = "alter table FI_StationMaster add Export_AT varchar(100)"
            ExecuteSQL(X_Str, X_Error)
            ' Replacing nulls with a single space keeps later reads from finding DBNull; the exit
            ' button stores the same single space for a blank folder.
            X_Str = "update FI_StationMaster set  Export_AT =' ' where Export_AT is null"
            ExecuteSQL(X_Str, X_Error)
        Else
            ' Only the first station row is read; its trimmed value becomes the export folder
            ' shown in the text box.
            If Not IsDBNull(X_Ds.Tables(0).Rows(0).Item("Export_AT")) Then
                Txt_Export_AT.Text = X_Ds.Tables(0).Rows(0).Item("Export_AT").ToString.Trim
            End If
        End If
        ' These two strings are the exact values every handler compares against, and "Cashier
        ' Date" is preselected, so a fresh form filters by whole cashier days.
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Cashier Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Settled Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Text = "Cashier Date"
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat
        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat
        ' The pickers are set by building text such as "dd-MMM-yyyy 00:00" and letting VB convert
        ' it to a date, giving today from midnight to 23:59.
        Dt_From.Value = Format(Now, "dd-MMM-yyyy") + " 00:00"
        Dt_To.Value = Format(Now, "dd-MMM-yyyy") + " 23:59"
        Call Resize_Form(Me)
        ' Language IDs above 1 load translated captions for rights numbered above 10000 through
        ' Reports.GetDataSet_Second, and M_Proc_Second_Language_Change applies them to this form's
        ' controls.
        If XX_LanguageID > 1 Then
            X_Str = "select Right_ID,Right_name from FI_Rights_Master_Oth_lan where Language_ID=" & XX_LanguageID & " and Right_ID > 10000 "
            Dim XXds As New DataSet
            Dim x_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
            XXds = x_Report.GetDataSet_Second(X_Str)
            M_Proc_Second_Language_Change(Me, XXds)
        End If
    End Sub

    ''' <summary>
    ''' Saves the folder before closing; the update has no WHERE clause, so every row of
    ''' FI_StationMaster receives the same Export_AT value.
    ''' </summary>
    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        If Txt_Export_AT.Text.Trim = "" Then
            X_Str = "update FI_StationMaster set  Export_AT =' ' "
            ExecuteSQL(X_Str, X_Error)
        Else

            ' Single quotes are doubled so a path containing an apostrophe still forms one valid
            ' SQL string literal.
            X_Str = "update FI_StationMaster set  Export_AT ='" & Txt_Export_AT.Text.Trim.Replace("'", "''") & "'"
            ExecuteSQL(X_Str, X_Error)
        End If
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Item-wise sale summary shown on screen; it calls the same report method as the export
    ''' button, so the two give the same rows for the same inputs.
    ''' </summary>
    Private Sub Cmd_MD_Sale_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Sale_Summary.Click
        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        ' "Sale Date" is rejected with a message before any query runs; the other handlers repeat
        ' this guard.
        If X_Type = "Sale Date" Then
            Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
            X_Mdf.ShowDialog()
            X_Mdf.Dispose()
        Else
            Dim X_Fr As String = ""
            Dim X_To As String = ""
            ' In Cashier Date mode the picker times are ignored and whole days are used, from
            ' 00:00 of the from-date to 23:59:59 of the to-date; otherwise the picker times go
            ' through as 12-hour text, so 14:30 becomes "02:30 PM".
            If X_Type = "Cashier Date" Then
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
            Else
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
            End If
            X_Ds = X_Report.Sale_Summary_Item_Wise_To_Export_Tally(X_Fr, X_To, X_Type, X_Error)
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    If X_Ds.Tables(0).Rows.Count = 0 Then
                        MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Else
                        ' The title splits the range over two lines with vbCrLf, and the bare form
                        ' name is the viewer's layout key.
                        Dim f = New Frm_Report_Viewer("Sale Rep. Fr. : " & Format(Dt_From.Value, M_Date_Format) + vbCrLf & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim, XX_StationID, 1)
                        f.ShowDialog()
                        f.Dispose()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Bill statement by bill; on installations whose company data reports MCB as "SERVER", the
    ''' user first chooses locations and the returned string is passed to the report as the filter.
    ''' </summary>
    Private Sub Cmd_MB_Bill_Statement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Selected_Location As String = ""
        Dim X_Filter_By As String = ""
        If M_Company_Data.MCB = "SERVER" Then
            ' X_Filter_By is still empty when the dialog opens, so unlike the discounted-bill
            ' report no earlier choice is offered; a blank return leaves the filter empty.
            Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(X_Filter_By)
            X_Frm_Selection.ShowDialog()
            X_Selected_Location = X_Frm_Selection.xx_ReturnString
            X_Frm_Selection.Dispose()
            If X_Selected_Location.Trim = "" Then
            Else
                X_Filter_By = X_Selected_Location
            End If
        End If
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If X_Type = "Sale Date" Then
            Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
            X_Mdf.ShowDialog()
            X_Mdf.Dispose()
        Else
            Dim X_Fr As String = ""
            Dim X_To As String = ""
            If X_Type = "Cashier Date" Then
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
                ' Cashier Date mode here ends at 23:59 of the to-date rather than 23:59:59.
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
            Else
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
            End If
            X_Ds = X_Report.Sale_Summary2_Bill_Statement(X_Fr, X_To, X_Type, False, X_Filter_By, X_Error)
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    If X_Ds.Tables(0).Rows.Count = 0 Then
                        MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Else
                        ' The "_01" suffix selects this report's layout in the viewer; the
                        ' discounted-bill report uses the same key.
                        Dim f = New Frm_Report_Viewer("Sale Report From : " & Format(Dt_From.Value, M_Date_Format) + " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_01", XX_StationID, 1)
                        f.ShowDialog()
                        f.Dispose()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Item-wise bill statement; it passes an empty location filter and asks for no location
    ''' choice, whatever MCB holds.
    ''' </summary>
    Private Sub Cmd_MB_Bill_Statement_with_item_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If X_Type = "Sale Date" Then
            Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
            X_Mdf.ShowDialog()
            X_Mdf.Dispose()
        Else
            Dim X_Fr As String = ""
            Dim X_To As String = ""
            If X_Type = "Cashier Date" Then
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
            Else
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
            End If
            X_Ds = X_Report.Sale_Summary2_Bill_Statement_Item_Wise(X_Fr, X_To, X_Type, "", X_Error)
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    If X_Ds.Tables(0).Rows.Count = 0 Then
                        MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Else
                        ' The "_02" suffix is shared with the item payment report below.
                        Dim f = New Frm_Report_Viewer("Sale Report From : " & Format(Dt_From.Value, M_Date_Format) + " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_02", XX_StationID, 1)
                        f.ShowDialog()
                        f.Dispose()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hour-by-hour sales; the mode only drives the Sale Date guard, because the query always spans
    ''' from 00:00 of the from-date to 23:59 of the to-date.
    ''' </summary>
    Private Sub Cmd_MB_Hour_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim X_Bucode As String = ""
        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If X_Type = "Sale Date" Then
            Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
            X_Mdf.ShowDialog()
            X_Mdf.Dispose()
        Else
            X_Ds = X_Report.Sale_Hour_Summary(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, "", False, X_Error, 0)
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    If X_Ds.Tables(0).Rows.Count = 0 Then
                        MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Else
                        Dim f = New Frm_Report_Viewer("Sale Report From : " & Format(Dt_From.Value, M_Date_Format) + " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim, XX_StationID, 1)
                        f.ShowDialog()
                        f.Dispose()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Item payment report; it has no Sale Date guard, so any mode text other than "Cashier Date"
    ''' falls into the picker-time branch.
    ''' </summary>
    Private Sub Cmd_MN_Item_Payment_Report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        Dim X_Fr As String = ""
        Dim X_To As String = ""
        If X_Type = "Cashier Date" Then
            X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            X_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
        Else
            X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
            X_To = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
        End If
        Dim X_Sale_Date_ As String
        X_Sale_Date_ = ""
        ' An empty sale-date argument goes in, so the range and mode alone drive the report.
        X_Ds = X_Report.Sale_Summary2_Item_Payment(X_Fr, X_To, X_Type, X_Sale_Date_, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            If X_Ds Is Nothing Then
                MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds.Tables(0).Rows.Count = 0 Then
                    MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    Dim f = New Frm_Report_Viewer("Sale Report From : " & Format(Dt_From.Value, M_Date_Format) + " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_02", XX_StationID, 1)
                    f.ShowDialog()
                    f.Dispose()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Discounted bills. The steps run in order: guard, optional location choice, range bounds, a
    ''' choice between "Without Items" and "With Items", then the query. All dialogs finish before
    ''' the database is touched.
    ''' </summary>
    Private Sub Cmd_MDiscounted_Bill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If X_Type = "Sale Date" Then
            Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
            X_Mdf.ShowDialog()
            X_Mdf.Dispose()
        Else
            Dim X_Selected_Location As String = ""
            If M_Company_Data.MCB = "SERVER" Then
                Dim X_Frm_Selection As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
                X_Frm_Selection.ShowDialog()
                X_Selected_Location = X_Frm_Selection.xx_ReturnString
                X_Frm_Selection.Dispose()
                If X_Selected_Location.Trim = "" Then
                Else
                    ' Only a non-blank return replaces the remembered choice; a blank return keeps
                    ' the earlier value for the next dialog.
                    XX_Selected_Locations = X_Selected_Location
                End If
            End If
            Dim X_Fr As String = ""
            Dim X_To As String = ""
            If X_Type = "Cashier Date" Then
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
            Else
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
            End If
            Dim List As New ArrayList
            List.Add("Without Items")
            List.Add("With Items")
            Dim XX_Selection_Type As New Frm_Selection_From_Combo(Me.Name, List, "")
            XX_Selection_Type.ShowDialog()
            ' The chosen text goes to the report unchanged as t, so the report method interprets
            ' "Without Items" and "With Items" itself.
            Dim t As String = XX_Selection_Type.X_Return_Text.ToString.Trim
            XX_Selection_Type.Dispose()
            Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
            X_Error = ""
            ' This run's dialog return goes in, not the remembered field, so a blank return
            ' queries with an empty location even when an earlier choice is remembered.
            X_Ds = X_Report.Sale_Bill_Statement_Discounted_Bill(X_Fr, X_To, X_Error, t, X_Type, X_Selected_Location, False, False)
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    If X_Ds.Tables(0).Rows.Count = 0 Then
                        MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Else
                        Dim f = New Frm_Report_Viewer("Sale Report From : " & Format(Dt_From.Value, M_Date_Format) + " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_01", XX_StationID, 1)
                        f.ShowDialog()
                        f.Dispose()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lists bills whose cashier date and settled date differ; like the hour summary it always uses
    ''' whole-day bounds, with the mode used only for the Sale Date guard.
    ''' </summary>
    Private Sub Cmd_Cashier_Date_And_Settled_date_Diff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If X_Type = "Sale Date" Then
            Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
            X_Mdf.ShowDialog()
            X_Mdf.Dispose()
        Else
            Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
            X_Error = ""
            X_Ds = X_Report.Cashier_And_Settled_Different_Date(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, "", X_Error)
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    If X_Ds.Tables(0).Rows.Count = 0 Then
                        MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Else
                        ' The "_08" suffix selects this report's viewer layout.
                        Dim f = New Frm_Report_Viewer("Cashier Date And Settled Date Different Report   From : " & Format(Dt_From.Value, M_Date_Format) + " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_08", XX_StationID, 1)
                        f.ShowDialog()
                        f.Dispose()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sale summary in the layout named for the Dubai municipality; the user picks "Summary" or
    ''' "Invoice Wise", and each choice calls a different report method and uses its own viewer
    ''' layout.
    ''' </summary>
    Private Sub Cmd_MD_Sale_Summary_DUBAI_MUNICIPALITY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_FORM_Name As String = ""
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If X_Type = "Sale Date" Then
            Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
            X_Mdf.ShowDialog()
            X_Mdf.Dispose()
        Else
            Dim X_Fr As String = ""
            Dim X_To As String = ""
            If X_Type = "Cashier Date" Then
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
            Else
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
            End If
            Dim List As New ArrayList
            List.Add("Summary")
            List.Add("Invoice Wise")
            Dim XX_Selection_Type As New Frm_Selection_From_Combo(Me.Name, List, "")
            XX_Selection_Type.ShowDialog()
            Dim t As String = XX_Selection_Type.X_Return_Text.ToString.Trim
            XX_Selection_Type.Dispose()
            ' The plain form name set here is always replaced by one of the two branches below.
            X_FORM_Name = Me.Name.Trim
            ' Only the exact text "Summary" takes the first branch; any other return, including a
            ' blank one from a closed dialog, produces the invoice-wise report with suffix "_09B".
            If t = "Summary" Then
                X_FORM_Name = Me.Name.Trim + "_09A"
                X_Ds = X_Report.Sale_Summary_FOR_DUBAI_MUNIPALICITY(X_Fr, X_To, "", False, X_Type, X_Error)
            Else
                X_FORM_Name = Me.Name.Trim + "_09B"
                X_Ds = X_Report.Sale_Summary_FOR_DUBAI_MUNIPALICITY2(X_Fr, X_To, "", False, X_Type, X_Error)
            End If
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    If X_Ds Is Nothing Then
                        MsgBox("Table not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Else
                        If X_Ds.Tables(0).Rows.Count = 0 Then
                            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                        Else
                            Dim f = New Frm_Report_Viewer("Sale Report From : " & Format(Dt_From.Value, M_Date_Format) + " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, X_FORM_Name, XX_StationID, 1)
                            f.ShowDialog()
                            f.Dispose()
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds one combined sheet in a temporary three-column table: label, quantity, value. It
    ''' appends sale summary rows, then an hour section and an item-menu section, each after two
    ''' blank spacer rows and a heading, plus a discount line; finally it reads everything back for
    ''' the viewer.
    ''' </summary>
    Private Sub Cmd_MB_Consolidated_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim X_Fr As String = ""
        Dim X_To As String = ""
        Dim Xds1 As New DataSet
        Dim Xds2 As New DataSet
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If X_Type = "Sale Date" Then
            Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
            X_Mdf.ShowDialog()
            X_Mdf.Dispose()
        Else
            ' This is the only handler that builds Reports with the stored session password field.
            Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
            ' The table name comes from M_Proc_Generate_Temp_File_Name with prefix "sa", so each
            ' run writes into its own table.
            Dim X_TBL As String = M_Proc_Generate_Temp_File_Name("sa", True, "")
            ' An Access database gets varchar and any other gets nvarchar, so non-Access databases
            ' can store Unicode labels.
            If M_MS_Access_Database = True Then
                X_Str = "create table " & X_TBL & "(PARA01 varchar(80),para02 decimal(18,3),Para03 decimal(18,3))"
            Else
                X_Str = "create table " & X_TBL & "(PARA01 nvarchar(80),para02 decimal(18,3),Para03 decimal(18,3))"
            End If
            ExecuteSQL(X_Str, X_Error)
            X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            X_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
            ' "Cashier Date" is passed literally with whole-day bounds, so this summary ignores a
            ' Settled Date choice in the combo.
            X_Ds = X_Report.Sale_Summary2(X_Fr, X_To, 0, "", False, "Cashier Date", X_Error, True, False)
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                ' Save Summary Data.
                X_Ds.Tables(0).TableName = "SaleSummary"
                ' Only the first two columns of each summary row are stored, as label and value. A
                ' blank value becomes SQL Null, so a row with label "Net" and value "1250.5"
                ' inserts (N'Net', 1250.5) on SQL Server.
                For X_Tmp As Long = 0 To X_Ds.Tables(0).Rows.Count - 1 Step 1
                    X_Str = "insert into " & X_TBL & "(para01,para03) values("
                    If M_MS_Access_Database = True Then
                        X_Str = X_Str & "'" & X_Ds.Tables(0).Rows(X_Tmp).Item(0).ToString.Trim.Replace("'", "''") & "'"
                    Else
                        X_Str = X_Str & "N'" & X_Ds.Tables(0).Rows(X_Tmp).Item(0).ToString.Trim.Replace("'", "''") & "'"
                    End If
                    If X_Ds.Tables(0).Rows(X_Tmp).Item(1).ToString.Trim <> "" Then
                        X_Str = X_Str & "," & X_Ds.Tables(0).Rows(X_Tmp).Item(1).ToString.Trim
                    Else
                        X_Str = X_Str & ",Null"
                    End If
                    X_Str = X_Str & ")"
                    ExecuteSQL(X_Str, X_Error)
                Next X_Tmp
                ' Hour Summary.
                X_Error = ""
                Xds1 = X_Report.Sale_Hour_Summary(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, 0, "", False, X_Error, 0)
                If X_Error.Trim <> "" Then
                    MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    Xds1.Tables(0).TableName = "HourSummary"
                    Dim X_Total As Double = 0.0
                    If Xds1.Tables(0).Rows.Count > 0 Then
                        ' Each spacer row is a label of two spaces, giving visible gaps between
                        ' sections in the final sheet.
                        X_Str = "insert into " & X_TBL & "(para01) values("
                        X_Str = X_Str & "'  ')"
                        ExecuteSQL(X_Str, X_Error)
                        X_Str = "insert into " & X_TBL & "(para01) values("
                        X_Str = X_Str & "'  ')"
                        ExecuteSQL(X_Str, X_Error)
                        X_Str = "insert into " & X_TBL & "(para01) values("
                        X_Str = X_Str & "'Hour Summary')"
                        ExecuteSQL(X_Str, X_Error)
                        ' X_Total is reset for every hour, so each inserted value is that hour's
                        ' total across the channel columns.
                        For X_Tmp As Long = 0 To Xds1.Tables(0).Rows.Count - 1 Step 1
                            X_Total = 0.0
                            X_Str = "insert into " & X_TBL & "(para01,para03) values("
                            X_Str = X_Str & "'" & Xds1.Tables(0).Rows(X_Tmp).Item("Time_12F").ToString.Trim.Replace("'", "''") & "'"
                            ' IndexOf returns -1 for a missing column, so channels absent from the
                            ' result are skipped. The > 0 test also skips a channel that sits in
                            ' column 0. For example, Dine_IN_Amt 100 and Counter_Amt 40 with the
                            ' other three absent give a value of 140.
                            If Xds1.Tables(0).Columns.IndexOf("Dine_IN_Amt") > 0 Then
                                ' Val turns blank or non-numeric text into 0, so an empty cell
                                ' adds nothing to the hour's total.
                                X_Total = X_Total + Val(Xds1.Tables(0).Rows(X_Tmp).Item("Dine_IN_Amt").ToString)
                            End If
                            If Xds1.Tables(0).Columns.IndexOf("Counter_Amt") > 0 Then
                                X_Total = X_Total + Val(Xds1.Tables(0).Rows(X_Tmp).Item("Counter_Amt").ToString)
                            End If
                            If Xds1.Tables(0).Columns.IndexOf("Delivery_Amt") > 0 Then
                                X_Total = X_Total + Val(Xds1.Tables(0).Rows(X_Tmp).Item("Delivery_Amt").ToString)
                            End If
                            If Xds1.Tables(0).Columns.IndexOf("Corporate_Sale_Amt") > 0 Then
                                X_Total = X_Total + Val(Xds1.Tables(0).Rows(X_Tmp).Item("Corporate_Sale_Amt").ToString)
                            End If
                            If Xds1.Tables(0).Columns.IndexOf("Drive_Through_Amt") > 0 Then
                                X_Total = X_Total + Val(Xds1.Tables(0).Rows(X_Tmp).Item("Drive_Through_Amt").ToString)
                            End If
                            X_Str = X_Str & "," & X_Total
                            X_Str = X_Str & ")"
                            ExecuteSQL(X_Str, X_Error)
                        Next X_Tmp
                    End If
                    ' The sale summary DataSet is released here because X_Ds is reused for the
                    ' item-menu query.
                    X_Ds.Clear()
                    X_Ds.Dispose()
                    Dim X_Tx As New PrisaTroTrans(True, "SA", "", XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
                    Dim X_Cs As String = ""
                    ' The call and arguments match the item group report, so this section lists
                    ' the same rows that report shows for the same range.
                    X_Ds = X_Tx.M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT("", Format(Dt_From.Value, "dd-MMM-yyyy").ToString.Trim, Format(Dt_To.Value, "dd-MMM-yyyy") & " 23:59", "", "", X_Cs, "No", False, False, "Collection", X_Error, False, 0, "")
                    ' Returning here skips the viewer, so the sale and hour sections already
                    ' written are never shown.
                    If X_Ds Is Nothing Then
                        Exit Sub
                    End If
                    ' The heading, item rows and the discount query below are all added only when
                    ' the item-menu result has rows.
                    If X_Ds.Tables(0).Rows.Count > 0 Then
                        X_Str = "insert into " & X_TBL & "(para01) values("
                        X_Str = X_Str & "'  ')"
                        ExecuteSQL(X_Str, X_Error)
                        X_Str = "insert into " & X_TBL & "(para01) values("
                        X_Str = X_Str & "'  ')"
                        ExecuteSQL(X_Str, X_Error)
                        X_Str = "insert into " & X_TBL & "(para01) values("
                        X_Str = X_Str & "'Item Menu Summary')"
                        ExecuteSQL(X_Str, X_Error)
                        X_Total = 0
                        For X_Tmp As Long = 0 To X_Ds.Tables(0).Rows.Count - 1 Step 1
                            X_Str = "insert into " & X_TBL & "(para01,para02,para03) values("
                            ' This branch tests M_MS_Sql_Database, while the sale summary section
                            ' tests M_MS_Access_Database, to decide on the N prefix.
                            If M_MS_Sql_Database = True Then
                                X_Str = X_Str & "N'" & X_Ds.Tables(0).Rows(X_Tmp).Item(0).ToString.Replace("'", "''") & "'"
                            Else
                                X_Str = X_Str & "'" & X_Ds.Tables(0).Rows(X_Tmp).Item(0).ToString.Replace("'", "''") & "'"
                            End If
                            ' Quantity and value from columns 1 and 2 are written as raw trimmed
                            ' text straight into the SQL.
                            X_Str = X_Str & "," & X_Ds.Tables(0).Rows(X_Tmp).Item(1).ToString.Trim
                            X_Str = X_Str & "," & X_Ds.Tables(0).Rows(X_Tmp).Item(2).ToString.Trim
                            X_Str = X_Str & ")"
                            ExecuteSQL(X_Str, X_Error)
                            X_Total = X_Total + X_Ds.Tables(0).Rows(X_Tmp).Item(2).ToString.Trim
                        Next X_Tmp
                        ' Sums discount_amount over settled bills in the whole-day cashier-settled
                        ' range and negates it. Discounts of 25 and 15 give -40, which lowers the
                        ' sheet's value total.
                        X_Str = " select "
                        X_Str = X_Str & "'Discount Amount' as [Item_Name]"
                        X_Str = X_Str & ",0 as [Total_Qty]"
                        X_Str = X_Str & ",sum(discount_amount)*-1 as [Total_Value]"
                        X_Str = X_Str & " From  FI_giishead_SETTLED "
                        X_Str = X_Str & " WHERE Cashier_Settled_Date  >=#" & Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim & "#"
                        X_Str = X_Str & " and   Cashier_Settled_Date  <=#" & Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim & "#"
                        ' The # date delimiters suit Access; for SQL Server they are turned into
                        ' single quotes.
                        If M_MS_Sql_Database = True Then
                            X_Str = X_Str.Replace("#", "'")
                        End If
                        X_Ds.Clear()
                        X_Ds.Dispose()
                        X_Ds = GetDataSet(X_Str, X_Error, "", True)
                        If Val(X_Ds.Tables(0).Rows.Count) > 0 Then
                            ' A zero total adds no discount row; otherwise the row takes column 2,
                            ' which is Total_Value, as its value.
                            If Val(X_Ds.Tables(0).Rows(0).Item("Total_Value")) <> 0.0 Then
                                X_Str = "insert into " & X_TBL & "(para01,para03) values("
                                X_Str = X_Str & "'" & "Discount Amount" & "'"
                                X_Str = X_Str & "," & X_Ds.Tables(0).Rows(0).Item(2).ToString.Trim
                                X_Str = X_Str & ")"
                                ExecuteSQL(X_Str, X_Error)
                                X_Total = X_Total + Val(X_Ds.Tables(0).Rows(0).Item("Total_Value").ToString.Trim)
                            End If
                        End If
                    End If
                    ' The final select has no ORDER BY, so the section order on screen depends on
                    ' the order in which the database returns the temporary table's rows.
                    X_Str = "SELECT para01 as [Type],para02 as [Qty], para03 as [Value] FROM " & X_TBL
                    Xds2 = GetDataSet(X_Str, X_Error, "", True)

                    ' The "Cons" suffix selects the consolidated layout, and the viewer gets Xds2
                    ' rather than X_Ds.
                    Dim f = New Frm_Report_Viewer("Consolidated Summary Fr. : " & Format(Dt_From.Value, M_Date_Format) + vbCrLf & " To : " & Format(Dt_To.Value, M_Date_Format), Xds2, Me.Name.Trim + "Cons", XX_StationID, 1)
                    f.ShowDialog()
                    f.Dispose()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sales grouped by item group. The from-date goes in as a date without a time, and the to-date
    ''' gets " 23:59" appended.
    ''' </summary>
    Private Sub Cmd_MB_Item_Group_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim X_Cs As String = ""
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If X_Type = "Sale Date" Then
            Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
            X_Mdf.ShowDialog()
            X_Mdf.Dispose()
        Else
            Dim x_Tx As New PrisaTroTrans(True, "SA", "", XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
            X_Error = ""
            X_Ds = x_Tx.M_Proc_Group_Wise_Stock_Fi_Item_Sale_Summary_RESTAURANT("", Format(Dt_From.Value, "dd-MMM-yyyy").ToString.Trim, Format(Dt_To.Value, "dd-MMM-yyyy") & " 23:59", "", "", X_Cs, "No", False, False, "Collection", X_Error, False, 0, "")
            ' There is no empty-table check here, so the viewer opens even when the result has no
            ' rows.
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            ElseIf X_Ds Is Nothing Then
                MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                Dim f = New Frm_Report_Viewer("Item Group Report. Fr. : " & Format(Dt_From.Value, M_Date_Format) + vbCrLf & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "ItemGroup", XX_StationID, 1)
                f.ShowDialog()
                f.Dispose()
            End If
        End If
    End Sub
    Private Sub Cmd_MB_Date_Detail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Date_Detail.Click
    End Sub
    ''' <summary>
    ''' Item value summary keyed either by item name alone or by item name plus rate; there is no
    ''' Sale Date guard, and the mode text goes straight to the report.
    ''' </summary>
    Private Sub Cmd_MB_Item_Value_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim List As New ArrayList
        List.Add("ItemName")
        List.Add("ItemName+Rate")
        Dim X_Selection_Type1 As String = ""
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        ' This dialog is given Me.ToString as its first argument, where the other handlers pass
        ' Me.Name.
        Dim XX_Selection_Type As New Frm_Selection_From_Combo(Me.ToString.Trim, List, "")
        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        XX_Selection_Type.ShowDialog()
        X_Selection_Type1 = XX_Selection_Type.X_Return_Text
        X_Error = ""
        ' Only "ItemName" selects Item_Summary; any other return, including a blank one, runs
        ' Item_Summary_Rate.
        If XX_Selection_Type.X_Return_Text = "ItemName" Then
            X_Ds = X_Report.Item_Summary(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, True, X_Type, "", X_Error, "", False, True)
        Else
            X_Ds = X_Report.Item_Summary_Rate(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim, True, 0, X_Type, X_Error, "")
        End If
        ' The dialog is disposed only after both reads of X_Return_Text are done.
        XX_Selection_Type.Dispose()
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else
            If X_Ds Is Nothing Then
                MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds.Tables(0).Rows.Count = 0 Then
                    MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    ' The choice becomes part of the layout key, so "ItemName+Rate" gives
                    ' "Frm_Export_Sale_To_Tally_ItemName+Rate".
                    Dim f = New Frm_Report_Viewer("Item Value Summary From : " & Format(Dt_From.Value, M_Date_Format) + " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_" & X_Selection_Type1, XX_StationID, 1)
                    f.ShowDialog()
                    f.Dispose()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Compares POS sale invoices with back-office invoices; the user picks all invoices or only
    ''' those whose amounts differ, and this dialog runs before the Sale Date guard.
    ''' </summary>
    Private Sub Cmd_MB_Bill_Statement_Compare_BackOffice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim List As New ArrayList
        List.Add("All Invoice")
        List.Add("Not Matching Invoice Amount")
        Dim XX_Selection_Type As New Frm_Selection_From_Combo(Me.Name, List, "")
        XX_Selection_Type.ShowDialog()
        Dim X_Selection_Type1 As String = XX_Selection_Type.X_Return_Text.ToString.Trim
        XX_Selection_Type.Dispose()
        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If X_Type = "Sale Date" Then
            Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
            X_Mdf.ShowDialog()
            X_Mdf.Dispose()
        Else
            Dim X_Fr As String = ""
            Dim X_To As String = ""
            ' These bounds are whole days whatever the mode, though the mode text is still passed
            ' to the report.
            X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
            X_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim
            X_Ds = X_Report.Bill_Statement_With_Compare_BackOffice(X_Fr, X_To, X_Type, X_Error, X_Selection_Type1, "")
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    If X_Ds.Tables(0).Rows.Count = 0 Then
                        MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Else
                        ' The "_SaleBackOffice" suffix selects this report's viewer layout.
                        Dim f = New Frm_Report_Viewer("Sale Invoice (POS) --- Sale Invoice (BackOffice) From : " & Format(Dt_From.Value, M_Date_Format) + " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "_SaleBackOffice", XX_StationID, 1)
                        f.ShowDialog()
                        f.Dispose()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sale summary without item detail; it opens the viewer under the bare form name, the same
    ''' layout key as the item-wise sale summary.
    ''' </summary>
    Private Sub Cmd_MD_Sale_WO_Item_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Sale_WO_Item.Click
        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        X_Error = ""
        Dim X_Type As String
        X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
        If X_Type = "Sale Date" Then
            Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
            X_Mdf.ShowDialog()
            X_Mdf.Dispose()
        Else
            Dim X_Fr As String = ""
            Dim X_To As String = ""
            If X_Type = "Cashier Date" Then
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
            Else
                X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
                X_To = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
            End If
            X_Ds = X_Report.Export_Sale_To_Tally_Without_Item(X_Fr, X_To, 0, "", False, X_Type, X_Error)
            If X_Error.Trim <> "" Then
                MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If X_Ds Is Nothing Then
                    MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    If X_Ds.Tables(0).Rows.Count = 0 Then
                        MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Else
                        Dim f = New Frm_Report_Viewer("Sale Rep. Fr. : " & Format(Dt_From.Value, M_Date_Format) + vbCrLf & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim, XX_StationID, 1)
                        f.ShowDialog()
                        f.Dispose()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the item-wise sale summary to a .csv file. The folder must be non-blank and must
    ''' exist before the mode is checked or any query runs.
    ''' </summary>
    Private Sub Cmd_MD_Sale_Summary_EXPORT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Sale_Summary_EXPORT.Click
        Dim X_Report As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        Dim X_Fl_Name As String = ""
        X_Error = ""
        If Txt_Export_AT.Text.Trim = "" Then
            MsgBox("Please Specify Folder Name ..........!", MsgBoxStyle.Information, M_MsgBox_Title)
        Else

            If Not Directory.Exists(Txt_Export_AT.Text.Trim) Then
                MsgBox("Sorry Folder not exists ..........!", MsgBoxStyle.Information, M_MsgBox_Title)
            Else
                X_Fl_Name = Txt_Export_AT.Text.Trim
                Dim X_Type As String
                X_Type = Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim
                If X_Type = "Sale Date" Then
                    Dim X_Mdf As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Sale Date Filtration invalid.......!", "", True)
                    X_Mdf.ShowDialog()
                    X_Mdf.Dispose()
                Else
                    Dim X_Fr As String = ""
                    Dim X_To As String = ""
                    If X_Type = "Cashier Date" Then
                        X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim
                        X_To = Format(Dt_To.Value, "dd-MMM-yyyy 23:59:59").Trim
                    Else
                        X_Fr = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
                        X_To = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim
                    End If
                    X_Ds = X_Report.Sale_Summary_Item_Wise_To_Export_Tally(X_Fr, X_To, X_Type, X_Error)
                    If X_Error.Trim <> "" Then
                        MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Else
                        ' Binding to fg1 is what lets SaveExcel write the data: the file is
                        ' produced from the grid, not from the DataSet.
                        fg1.DataSource = X_Ds.Tables(0)
                        ' The name is the folder, a backslash, the fixed text "SaleFryymmdd", the
                        ' from-date as yy-MM-dd, "To", the to-date as yyyy-MM-dd, then ".csv".
                        Dim X_Name As String = X_Fl_Name & "\" & "SaleFryymmdd" & Format(Dt_From.Value, "yy-MM-dd") & "To" & Format(Dt_To.Value, "yyyy-MM-dd") & ".csv"
                        M_Proc_Fg_Beautification_Second(fg1, True)
                        ' IncludeFixedCells writes the grid's fixed header row, and VisibleOnly
                        ' leaves out hidden rows and columns, so the grid's visible layout shapes
                        ' the file.
                        fg1.SaveExcel(X_Name, "sheet1", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly)
                        MsgBox("SuccessFully Genearte File : " & X_Name, MsgBoxStyle.Information, M_MsgBox_Title)
                        ' Starting a process on the folder path opens that folder in the shell so
                        ' the user can find the new file.
                        Process.Start(X_Fl_Name)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the trimmed TAX_Country from the first company row. A query that throws or returns
    ''' no rows shows the message in a MsgBoxThinkSoft dialog and returns an empty string.
    ''' </summary>
    Private Function M_Get_TAX_Country() As String
        Dim X_Str As String = ""
        Dim X_Error As String = ""
        Dim X_Ds As New DataSet
        Try
            X_Str = "select TAX_Country from FI_Company_MASTER"
            X_Ds = GetDataSet(X_Str, X_Error, "", True)
            ' Throwing here sends the no-row case through the same message-and-return path as any
            ' other exception.
            If X_Ds.Tables(0).Rows.Count = 0 Then
                Throw New Exception("Record not found")
            End If
        Catch ex As Exception
            Dim X_MB As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            X_MB.ShowDialog()
            X_MB.Dispose()
            Return ""
        End Try
        X_Str = X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim
        ' The local DataSet is released before the value is returned, because the value was copied
        ' into a string first.
        X_Ds.Dispose() : X_Ds = Nothing
        Return X_Str
    End Function
    ''' <summary>
    ''' Returns the trimmed comp_tag from the first company row; a Nothing DataSet, an empty table
    ''' or a null value all give an empty string, and the error text in X_Err is never looked at.
    ''' </summary>
    Private Function M_Proc_Get_Company_Tag() As String
        Dim X As New DataSet
        Dim X_Str As String = ""
        Dim X_Err As String = ""
        X = GetDataSet("select comp_tag from FI_Company_MASTER", X_Err, "", True)
        If Not X Is Nothing Then
            If X.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(X.Tables(0).Rows(0).Item(0)) Then
                    Return X.Tables(0).Rows(0).Item(0).ToString.Trim
                End If
            End If
        End If
        Return ""
    End Function
End Class
