' Builds a sales-item analysis screen over a chosen date range. The constructor stores connection
' and session settings, points PrisaTro_General_Variables at the chosen server and database, and
' reads the company tag and tax country. On load the range defaults to the current day and the
' summary-type list is filled. Each of four report buttons checks the location choice, formats the
' range, asks a new Reports object for a DataSet in one mode, and shows it in Frm_Report_Viewer
' under its own report ID. In server mode a location must first be picked through
' Cmd_MB_Select_Location, and that pick is kept for later clicks.
Imports System.Drawing.Printing
Public Class Frm_Sale_Item_Analysis
    Dim X_Str As String = ""
    ''' <summary>
    ''' Receives the error text from Sale_Item_Analysis in the first three report handlers. It is
    ''' shared across those clicks, while the hour summary uses its own local.
    ''' </summary>
    Dim X_Error As String = ""
    ''' <summary>
    ''' Holds the DataSet from the latest report click and is replaced on every run.
    ''' </summary>
    Dim X_Ds As New DataSet
    Dim XX_DateFormat As String
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    Dim XX_StationID As Integer
    Dim XX_LanguageID As Integer
    ''' <summary>
    ''' Set only by the location picker, so it stays Nothing until a non-blank selection comes back.
    ''' It is passed unchanged to every report call.
    ''' </summary>
    Dim XX_Selected_Locations As String
    Dim XX_TAX_Country As String
    Dim XX_Report_Message As String = ""
    Public Sub New(x_pos_local As Boolean, X_IXBEVO_User_Name As String, X_IXBEVO_User_Password As String, X_Db_Type As String, X_DB_Name As String, X_SQL_SERVER_NM As String, X_Loc_Code As String, _
                   X_DateFormat As String, X_StationID As Integer, X_LanguageID As Integer, X_SQL_User_Name As String)
        ' This call is required by the designer.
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


        ' The server, database and SQL user below are set after SystemCfg_FromPOSINI and before the
        ' company-tag and tax-country lookups run.
        Call PrisaTroTrans.SystemCfg_FromPOSINI()

        PrisaTro_General_Variables.M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM
        PrisaTro_General_Variables.M_IXBEVO_SQL_DB_NAME = X_DB_Name
        PrisaTro_General_Variables.M_SQL_User = X_SQL_User_Name
        PrisaTro_General_Variables.M_Company_Tag = M_Proc_Get_Company_Tag()
        ' Runs during construction, so a missing company record shows its message box before the
        ' form is visible.
        XX_TAX_Country = M_Get_TAX_Country()
    End Sub
    Private Sub Frm_Sale_Item_Analysis_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The date string is converted back into the picker value, giving midnight at the start of
        ' today.
        Dt_From.Value = Format(Now, "dd-MMM-yyyy") & " 00:00"
        ' Ends at 23:59, so the default range covers the whole current day down to the minute.
        Dt_To.Value = Format(Now, "dd-MMM-yyyy") & " 23:59"
        Call PrisaTro_General_Variables.Resize_Form(Me)
        Chk_Void_ItemsOnly.Font = New Font("Arial", 16, FontStyle.Bold)
        ' Location picking is offered only when the company runs as SERVER. In other modes the
        ' reports run without a location list.
        If PrisaTro_General_Variables.M_Company_Data.MCB = "SERVER" Then
            Cmd_MB_Select_Location.Visible = True
        Else
            Cmd_MB_Select_Location.Visible = False
        End If

        Cbo_Summary_Type.Items.Add("Item Summary")
        Cbo_Summary_Type.Items.Add("Mode+Item Summary")
        Cbo_Summary_Type.Items.Add("Location+Mode+Item Summary")

        ' Matches the first item added, so the hour summary starts in "Item Summary" mode.
        Cbo_Summary_Type.Text = "Item Summary"

    End Sub
    ''' <summary>
    ''' Returns the trimmed comp_tag from the first row. It returns an empty string when the DataSet
    ''' is Nothing, has no rows, or holds DBNull. The error text from GetDataSet is not examined.
    ''' </summary>
    Private Function M_Proc_Get_Company_Tag() As String
        Dim X_Ds As New DataSet
        Dim X_Str As String = ""
        Dim err_str As String = ""

        X_Str = "select comp_tag from FI_Company_MASTER"
        X_Ds = PrisaTro_General_Variables.GetDataSet(X_Str, err_str, "", True)

        If (Not X_Ds Is Nothing) Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(X_Ds.Tables(0).Rows(0).Item(0)) Then
                    Return X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim
                End If
            End If
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Reads TAX_Country from the first row of FI_Company_MASTER. On zero rows, or any exception in
    ''' the query, it shows the message through MsgBoxThinkSoft and returns an empty string.
    ''' </summary>
    Private Function M_Get_TAX_Country() As String
        Dim X_Str As String = ""
        Dim X_Err As String = ""
        Dim X_DT_DATA As New DataSet

        Try

            X_Str = "select TAX_Country from FI_Company_MASTER"

            X_DT_DATA = PrisaTro_General_Variables.GetDataSet(X_Str, X_Err, "", True)

            ' If GetDataSet returns Nothing, this Tables access throws and ends in the same Catch,
            ' so both failures show a message and return "".
            If X_DT_DATA.Tables(0).Rows.Count = 0 Then

                Throw New Exception("Record not found")

            End If

        Catch ex As Exception

            Dim MSG_FI As New MsgBoxThinkSoft(PrisaTro_General_Variables.M_MsgBox_Title, ex.Message.Trim, "", True)
            MSG_FI.ShowDialog()
            MSG_FI.Dispose()
            Return ""

        End Try

        ' Read after the Try, where at least one row is known to exist. A DBNull value becomes an
        ' empty string through ToString.
        X_Str = X_DT_DATA.Tables(0).Rows(0).Item(0).ToString.Trim
        X_DT_DATA.Dispose()
        X_DT_DATA = Nothing

        Return X_Str

    End Function
    ''' <summary>
    ''' Does nothing outside server mode, matching the button being hidden there.
    ''' </summary>
    Private Sub Cmd_MB_Select_Location_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Select_Location.Click
        If PrisaTro_General_Variables.M_Company_Data.MCB = "SERVER" Then
            Dim X_Location_String As String = ""
            ' The current selection is passed in so the picker opens with it.
            Dim Frm_FI_LOV_List As New Frm_Selection_FI_LOC_MASTER(XX_Selected_Locations)
            Frm_FI_LOV_List.ShowDialog()
            X_Location_String = Frm_FI_LOV_List.xx_ReturnString
            Frm_FI_LOV_List.Dispose()
            If X_Location_String Is Nothing Then X_Location_String = ""

            ' A blank or Nothing result keeps the earlier selection instead of clearing it, so
            ' closing the picker without a choice changes nothing.
            If X_Location_String.Trim = "" Then Exit Sub
            XX_Selected_Locations = X_Location_String

        End If
    End Sub
    ''' <summary>
    ''' Runs the item summary under report ID suffix _01.
    ''' </summary>
    Private Sub Cmd_MB_Bill_Statement_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Bill_Statement.Click
        Dim X_From_Date As String = ""
        Dim X_To_Date As String = ""
        Dim Report_ID As String = Me.Name & "_01"
        Dim X_Only_Void As Boolean = False
        If PrisaTro_General_Variables.M_Company_Data.MCB = "SERVER" Then
            ' VB string equality treats Nothing as equal to "", so a selection that was never made
            ' is caught here as well.
            If XX_Selected_Locations = "" Then
                MsgBox("Please select Location First..............!", MsgBoxStyle.Information, PrisaTro_General_Variables.M_MsgBox_Heading)
                Exit Sub
            End If
        End If


        ' The query range uses a 12-hour clock with an AM/PM designator and an abbreviated month.
        ' For example, the default end time 23:59 is sent as "11:59 PM".
        X_From_Date = Format(Dt_From.Value, "dd-MMM-yyyy hh:mm tt").Trim
        X_To_Date = Format(Dt_To.Value, "dd-MMM-yyyy hh:mm tt").Trim

        If Chk_Void_ItemsOnly.Checked = True Then
            X_Only_Void = True
        End If

        ' The user name and server settings come from this form's fields, while the user and SQL
        ' passwords come from the shared globals.
        Dim objReport As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, PrisaTro_General_Variables.M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, PrisaTro_General_Variables.M_SQL_User, PrisaTro_General_Variables.M_SQL_Password)
        X_Ds = objReport.Sale_Item_Analysis(X_From_Date, X_To_Date, XX_Selected_Locations, "Item Summary", X_Only_Void, X_Error)

        ' The error is checked before the DataSet, so any reported error stops the report even if
        ' rows came back.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
            Exit Sub
        End If


        If (X_Ds Is Nothing) Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
        Else

            ' Assumes the returned DataSet has at least one table.
            If X_Ds.Tables(0).Rows.Count = 0 Then
                MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
            Else

                ' The viewer title formats the same range with the shared M_Date_Format rather
                ' than the fixed query format. The report ID and station ID are passed with the
                ' data.
                Dim f = New Frm_Report_Viewer("Sale item Report From : " & Format(Dt_From.Value, PrisaTro_General_Variables.M_Date_Format & " hh:mm:tt") & " To : " & Format(Dt_To.Value, PrisaTro_General_Variables.M_Date_Format & " hh:mm:tt"), X_Ds, Report_ID, XX_StationID, 1)
                f.ShowDialog()
                f.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the item summary, but in "Item Detail" mode under suffix _02.
    ''' </summary>
    Private Sub Cmd_MB_Item_Details_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Item_Details.Click
        Dim X_From_Date As String = ""
        Dim X_To_Date As String = ""
        Dim Report_ID As String = Me.Name & "_02"
        Dim X_Only_Void As Boolean = False
        If PrisaTro_General_Variables.M_Company_Data.MCB = "SERVER" Then
            If XX_Selected_Locations = "" Then
                MsgBox("Please select Location First..............!", MsgBoxStyle.Information, PrisaTro_General_Variables.M_MsgBox_Heading)
                Exit Sub
            End If
        End If


        X_From_Date = Format(Dt_From.Value, ("dd-MMM-yyyy hh:mm tt")).Trim
        X_To_Date = Format(Dt_To.Value, ("dd-MMM-yyyy hh:mm tt")).Trim

        If Chk_Void_ItemsOnly.Checked = True Then
            X_Only_Void = True
        End If

        Dim objReport As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, PrisaTro_General_Variables.M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, PrisaTro_General_Variables.M_SQL_User, PrisaTro_General_Variables.M_SQL_Password)
        X_Ds = objReport.Sale_Item_Analysis(X_From_Date, X_To_Date, XX_Selected_Locations, "Item Detail", X_Only_Void, X_Error)

        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
            Exit Sub
        End If


        If (X_Ds Is Nothing) Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
        Else

            If X_Ds.Tables(0).Rows.Count = 0 Then
                MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
            Else

                Dim f = New Frm_Report_Viewer("Sale item Report From : " & Format(Dt_From.Value, PrisaTro_General_Variables.M_Date_Format & " hh:mm:tt") & " To : " & Format(Dt_To.Value, PrisaTro_General_Variables.M_Date_Format & " hh:mm:tt"), X_Ds, Report_ID, XX_StationID, 1)
                f.ShowDialog()
                f.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow in "Item Location Summary" mode under suffix _03.
    ''' </summary>
    Private Sub Cmd_Mb_Item_Locations_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_Mb_Item_Locations_Summary.Click
        Dim X_From_Date As String = ""
        Dim X_To_Date As String = ""
        Dim Report_ID As String = Me.Name & "_03"
        Dim X_Only_Void As Boolean = False
        If PrisaTro_General_Variables.M_Company_Data.MCB = "SERVER" Then
            If XX_Selected_Locations = "" Then
                MsgBox("Please select Location First..............!", MsgBoxStyle.Information, PrisaTro_General_Variables.M_MsgBox_Heading)
                Exit Sub
            End If
        End If


        X_From_Date = Format(Dt_From.Value, ("dd-MMM-yyyy hh:mm tt")).Trim
        X_To_Date = Format(Dt_To.Value, ("dd-MMM-yyyy hh:mm tt")).Trim

        If Chk_Void_ItemsOnly.Checked = True Then
            X_Only_Void = True
        End If

        Dim objReport As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, PrisaTro_General_Variables.M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, PrisaTro_General_Variables.M_SQL_User, PrisaTro_General_Variables.M_SQL_Password)
        X_Ds = objReport.Sale_Item_Analysis(X_From_Date, X_To_Date, XX_Selected_Locations, "Item Location Summary", X_Only_Void, X_Error)

        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
            Exit Sub
        End If


        If (X_Ds Is Nothing) Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
        Else

            If X_Ds.Tables(0).Rows.Count = 0 Then
                MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
            Else

                Dim f = New Frm_Report_Viewer("Sale item Report From : " & Format(Dt_From.Value, PrisaTro_General_Variables.M_Date_Format & " hh:mm:tt") & " To : " & Format(Dt_To.Value, PrisaTro_General_Variables.M_Date_Format & " hh:mm:tt"), X_Ds, Report_ID, XX_StationID, 1)
                f.ShowDialog()
                f.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses Item_Hour_Summary instead of Sale_Item_Analysis, under suffix _04. The grouping comes
    ''' from the summary-type combo rather than a fixed mode.
    ''' </summary>
    Private Sub Cmd_MB_Item_Hour_Summary_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Item_Hour_Summary.Click
        Dim X_From_Date As String = ""
        Dim X_To_Date As String = ""
        ' A local error string starts empty on each click, independent of the form-level field.
        Dim X_Error As String = ""
        Dim Report_ID As String = Me.Name & "_04"
        Dim X_Only_Void As Boolean = False
        If PrisaTro_General_Variables.M_Company_Data.MCB = "SERVER" Then
            If XX_Selected_Locations = "" Then
                MsgBox("Please select Location First..............!", MsgBoxStyle.Information, PrisaTro_General_Variables.M_MsgBox_Heading)
                Exit Sub
            End If
        End If


        X_From_Date = Format(Dt_From.Value, ("dd-MMM-yyyy hh:mm tt")).Trim
        X_To_Date = Format(Dt_To.Value, ("dd-MMM-yyyy hh:mm tt")).Trim

        If Chk_Void_ItemsOnly.Checked = True Then
            X_Only_Void = True
        End If
        Dim objReport As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, PrisaTro_General_Variables.M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, PrisaTro_General_Variables.M_SQL_User, PrisaTro_General_Variables.M_SQL_Password)
        ' "Sale Date" and True are fixed, while the combo text such as "Mode+Item Summary" chooses
        ' the grouping. The void-only checkbox value is not part of this call.
        X_Ds = objReport.Item_Hour_Summary(X_From_Date, X_To_Date, XX_Selected_Locations, "Sale Date", True, Cbo_Summary_Type.Text.Trim, X_Error)

        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
            Exit Sub
        End If


        If (X_Ds Is Nothing) Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
        Else

            If X_Ds.Tables(0).Rows.Count = 0 Then
                MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
            Else

                Dim f = New Frm_Report_Viewer("Sale item Report From : " & Format(Dt_From.Value, PrisaTro_General_Variables.M_Date_Format & " hh:mm:tt") & " To : " & Format(Dt_To.Value, PrisaTro_General_Variables.M_Date_Format & " hh:mm:tt"), X_Ds, Report_ID, XX_StationID, 1)
                f.ShowDialog()
                f.Dispose()
            End If
        End If
    End Sub
End Class
