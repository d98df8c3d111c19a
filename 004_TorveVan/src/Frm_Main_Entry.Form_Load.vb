' Prepares the main entry form of a point-of-sale desktop program before it is shown. It reads
' local marker files and pictures, identifies the machine and Windows user, resolves this
' station's row in FI_StationMaster, and on a server upgrades the database schema when the stored
' update date is older than this build's. It then builds one rounded menu button per row of
' mode_master and adjusts captions and enabled states by business type, control type and
' remote-session state. Helper programs, devices, timers and cloud account setup are started or
' configured, and only then is the hidden form shown. Most steps read and write shared
' module-level globals, so their order matters: station and company data must be loaded before
' anything that tests them.
Imports PrisaTro
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports Microsoft.VisualBasic.Interaction
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.Management
Imports Newtonsoft.Json

Partial Public Class Frm_Main_Entry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads. The form stays hidden from the first Me.Hide until Me.Show at
    ''' the end, so message boxes raised on the way appear with no main window behind them. Several
    ''' failure paths call End and terminate the whole process instead of returning.
    ''' </summary>
    Private Sub Frm_Main_Entry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Collects the upper-cased computer name, which is later filtered down to letters and
        ' digits.
        Dim Loc_C As String = ""
        Dim Loc_Ratio As Single = 1
        lbl_Company_Name.Text = ""
        Cmd_MB_Package_Details.Visible = False
        ' The DNS update timer stays off until the end of this method, which starts it only when a
        ' DNS database server name was found in the registry.
        Timer_For_DNS_Update.Enabled = False
        Timer_For_DNS_Update.Stop()
        M_Volume_Serial_No = License_Module.M_Proc_Get_Volume_SR
        ' Fixed starting geometry for the cloud details panel. The button inside it is positioned
        ' relative to the panel's final size after Resize_Form has run.
        Pnl_Rest_Cloud_Details.Width = 160
        Pnl_Rest_Cloud_Details.Height = 75
        Pnl_Rest_Cloud_Details.Left = 5
        Pnl_Rest_Cloud_Details.Top = 457

        Cmd_Cloud_Details.Left = 5

        ' A marker file next to the executable decides whether the upload button is shown; its
        ' contents are not read.
        Dim Loc_Brimerix_Upload_File As String = My.Application.Info.DirectoryPath & "\" & "Brimerix_Upload.txt"
        If File.Exists(Loc_Brimerix_Upload_File) = True Then
            Cmd_BrimerixUpload.Visible = True
        Else
            Cmd_BrimerixUpload.Visible = False
        End If

        Dim Loc_Sql_Str As String = ""
        Dim Loc_Err_Str As String = ""
        ' Renames mode 106 only while it still carries the old caption, so running this on every
        ' start changes nothing once it has been applied. Its error string is not checked.
        Loc_Sql_Str = "update MODE_MASTER set Mode_name ='NA' where Mode_code=106 and mode_name ='Appoint. Schedule'"
        Call ExecuteSQL(Loc_Sql_Str, Loc_Err_Str)

        ' Shared table-status colours used elsewhere: about to empty, occupied, empty.
        M_Table_About_to_Empty_Color = Color.LightGreen
        M_Table_Occupied_Color = Color.LightPink
        M_Table_Empty_Color = Color.White

        'To fix the screen

        Resize_Form(Me)

        ' Places the cloud button flush with the bottom of its panel and 25 pixels narrower. With
        ' a 75-high panel and a 30-high button, Top becomes 45.
        Cmd_Cloud_Details.Top = Pnl_Rest_Cloud_Details.Height - Cmd_Cloud_Details.Height
        Cmd_Cloud_Details.Width = Pnl_Rest_Cloud_Details.Width - 25

        Me.Hide()

        Dim Loc_DS As New DataSet
        Dim LOC_U As System.Security.Principal.WindowsIdentity
        Dim LOC_USER As String
        Dim LOC_DS_REF_REMOVEOLD As New DataSet
        Dim LOC_DATE As DateTime
        Dim Loc_R_Size As Size
        Dim Loc_Font As Font
        Dim Loc_Img_Log As Image


        Dim LOC_FILE_NAME As String
        ' Both a .jpg and a .jpeg main picture are checked. When both exist, the .jpeg is loaded
        ' second and replaces the .jpg.
        LOC_FILE_NAME = My.Application.Info.DirectoryPath & "\" + "MainPicture.jpg"
        If File.Exists(LOC_FILE_NAME) = True Then

            Loc_Img_Log = Image.FromFile(LOC_FILE_NAME)
            PictureBox1.Image = Loc_Img_Log
            PictureBox1.Refresh()

        End If
        Dim Loc_Bmp As Image
        Dim LOC_FILE_NAME_JPEG As String
        LOC_FILE_NAME_JPEG = My.Application.Info.DirectoryPath & "\" + "MainPicture.jpeg"
        If File.Exists(LOC_FILE_NAME_JPEG) = True Then

            Loc_Bmp = Image.FromFile(LOC_FILE_NAME_JPEG)
            PictureBox1.Image = Loc_Bmp
            PictureBox1.Refresh()

        End If

        Call Get_Urban_Piper_Crenditial()
        ' Reads the DNS database server name from the current user's registry settings, with an
        ' empty string as the default when the key is absent.
        M_OUR_DNS_DBserver = GetSetting("IXBEVO-POS hospitality", "Our_Dns_Detail", "Our_Dns_Detail_DBServer", "")


        ' Presence of this marker file alone makes the extra picture visible.
        If File.Exists(My.Application.Info.DirectoryPath & "\" & "Pelnotix.ast") = True Then
            Pic_Pelnotix_Images.Visible = True

        End If


        ' The window title gets this build's revision date and the Windows user name, marked
        ' "(RDC)" for remote sessions.
        If M_Window_User_IS_From_Remote_Session = False Then
            Me.Text = Me.Text & " Revise at : " & Format(M_POS_Updated_Version_DateTime, "dd-MMM-yyyy hh:mm") & " Window User : " & Environment.UserName.ToString.Trim
        Else
            Me.Text = Me.Text & " Revise at : " & Format(M_POS_Updated_Version_DateTime, "dd-MMM-yyyy hh:mm") & " Window User(RDC) : " & Environment.UserName.ToString.Trim
        End If
        ' M_Process_Name keeps the title as it is at this point, before the control-type,
        ' screen-size and cloud suffixes are appended further down.
        M_Process_Name = Me.Text.Trim

        PictureBox2_DECON.Visible = False
        ' The dealer picture path is stored globally even when the file is missing. The picture is
        ' loaded only if the file exists.
        M_Dealer_Picture = My.Application.Info.DirectoryPath & "\" & "00001.jpg"
        If File.Exists(M_Dealer_Picture) = True Then
            PictureBox2.Image = Image.FromFile(M_Dealer_Picture)
        End If

        ' This marker file swaps the dealer picture for the alternative picture box.
        If File.Exists(My.Application.Info.DirectoryPath & "\" & "Smart.ast") = True Then
            PictureBox2.Visible = False
            PictureBox2_DECON.Visible = True

        End If



        LOC_U = System.Security.Principal.WindowsIdentity.GetCurrent
        LOC_USER = LOC_U.Name.Substring(LOC_U.Name.IndexOf("\") + 1)
        M_Computer_IP = M_Proc_Get_Local_IP()
        LOC_USER = M_Proc_Remove_Non_Numeric_Charactor(LOC_USER)
        M_Computer_User_Name = LOC_USER
        GetMacAddress_ALL()
        M_MAC_ADDRESS = GetMacAddress()
        LOC_DS_REF_REMOVEOLD = New DataSet
        ' Default stored-version date. When the station's POS_Updated_Version_DateTime is NULL,
        ' this early date stays in place, compares as older than the build date and so forces the
        ' update pass.
        LOC_DATE = "01-January-2000"

        Me.Hide()

        ' Opens the shared database connection before the station, company and mode queries below.
        M_Proc_Open_Connection_Gloablly()

        Reset_Logic_ISDemoOver("App001")
        ' Rescales the template menu button's font when the form was resized by a height ratio
        ' other than 1. Every generated mode button later copies this font.
        If Val(M_Form_Ratio_Height) <> 1 Then
            Dim My_Font As Font
            Dim Loc_Font_Name As String
            Dim Loc_Font_Size As Single
            Dim Loc_Font_Style As String
            Dim LOC_F_Style As System.Drawing.FontStyle

            ' Loc_Ratio takes the smaller of the width and height ratios, but the font size below
            ' is multiplied by the height ratio. Example: with a height ratio of 1.25, a 10-point
            ' font becomes 12.5 points.
            If M_Form_Ratio_Height > M_Form_Ratio_Width Then
                Loc_Ratio = M_Form_Ratio_Width
            Else
                Loc_Ratio = M_Form_Ratio_Height
            End If

            Loc_Font_Name = Cmd_Mb_Button.Font.Name
            Loc_Font_Size = Cmd_Mb_Button.Font.Size * M_Form_Ratio_Height
            Loc_Font_Style = CStr(Cmd_Mb_Button.Font.Style)
            LOC_F_Style = Cmd_Mb_Button.Font.Style
            My_Font = New Font(Loc_Font_Name, Loc_Font_Size, LOC_F_Style)

            Cmd_Mb_Button.Font = My_Font
        End If

        Loc_R_Size = New Size


        ' The feedback button's image is sized to the button minus 12 pixels of width and 21 of
        ' height. A 100x80 button gets an 88x59 image.
        Loc_R_Size.Height = Cmd_MB_Feedback_Complaints.Height - 21
        Loc_R_Size.Width = Cmd_MB_Feedback_Complaints.Width - 12
        Cmd_MB_Feedback_Complaints.ImageSize = Loc_R_Size

        ' Language 1 is selected first and the other active languages follow; the final ORDER BY
        ' Language_ID keeps ascending ID order.
        Loc_Sql_Str = " select Language_ID,Language_Name from FI_Language_Master where Language_ID=1"
        Loc_Sql_Str = Loc_Sql_Str & " union all"
        Loc_Sql_Str = Loc_Sql_Str & " select Language_ID,Language_Name from FI_Language_Master "
        Loc_Sql_Str = Loc_Sql_Str & "  where Language_ID <> 1 "
        Loc_Sql_Str = Loc_Sql_Str & "  and  Active_Language_ID = 'Yes'"
        Loc_Sql_Str = Loc_Sql_Str & " order by Language_ID"
        LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
        ' Language 1 always comes first, followed by the other active languages. When the query
        ' returns one row or fewer, or fails (a new database has no FI_Language_Master yet), the
        ' fixed English/Arabic pair below is used instead.
        If LOC_DS_REF_REMOVEOLD IsNot Nothing AndAlso LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count > 1 Then
            ' Both arrays get upper bound Count - 1, so they hold exactly one entry per returned
            ' row, with ID and name at matching indexes.
            ReDim XX_Language_Array(LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count - 1)
            ReDim XX_Language_Name_Array(LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count - 1)
            For LOOP_A As Int16 = 0 To LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count - 1
                XX_Language_Array(LOOP_A) = LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A)("Language_ID").ToString.Trim()
                XX_Language_Name_Array(LOOP_A) = LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A)("Language_Name").ToString.Trim()
            Next
        Else
            ' Upper bound 2 - 1 gives two-element arrays for the fixed pair.
            ReDim XX_Language_Array(2 - 1)
            ReDim XX_Language_Name_Array(2 - 1)
            XX_Language_Array(0) = 1
            XX_Language_Array(1) = 2
            XX_Language_Name_Array(0) = "English"
            XX_Language_Name_Array(1) = "Arabic"
        End If



        ' Reads the product serial number into a global; the following call collects the full set
        ' of serial values.
        M_Product_Serial_Number = License_Module.M_Proc_Get_Product_Serial_Number()
        License_Module.M_Proc_Get_Product_Serial_Number_ALL()


        ' Only A-Z and 0-9 survive. "Pos-01.a" becomes "POS01A". The characters are appended to
        ' whatever M_ComputerName already holds.
        Loc_C = My.Computer.Name.ToString.Trim
        Loc_C = Loc_C.ToUpper.Trim

        For LOOP_A As Int16 = 0 To Loc_C.Trim.Length - 1

            ' ASCII 48-57 are the digits and 65-90 are upper-case letters; lower case cannot occur
            ' because of the ToUpper above.
            If (Asc(Loc_C.Substring(LOOP_A, 1)) >= 48 And Asc(Loc_C.Substring(LOOP_A, 1)) <= 57) Or (Asc(Loc_C.Substring(LOOP_A, 1)) >= 65 And Asc(Loc_C.Substring(LOOP_A, 1)) <= 90) Then
                M_ComputerName = M_ComputerName & Loc_C.Substring(LOOP_A, 1)
            End If
        Next
        ' Any database type other than "MSSQL" is treated as Access for M_DB_TYPE.
        If M_Type_Of_DataBase = "MSSQL" Then
            M_DB_TYPE = "MSSQL"
        Else
            M_DB_TYPE = "ACCESS"
        End If
        ' Read through a PrisaTro connection, which needs M_DB_TYPE.
        X_Button_Color = Main.M_Proc_Get_Button_Color

        Me.Hide()

        If M_Type_Of_DataBase = "ACCESS" Then
            ' Dir returns an empty string when the Access data file does not exist. The program
            ' then shows the path and terminates.
            If Dir(M_IXBEVO_DB_Path_For_access, FileAttribute.Normal) = "" Then
                MsgBox("Sorry Datafile : " & M_IXBEVO_DB_Path_For_access & " not availale......!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                End
            End If
        End If


        ' Without a company row (a new database) the station lookup below fails too and leads to
        ' the update.
        If Set_Variables_from_FI_Company_MASTER(Loc_Err_Str) = True Then
            ' Doubling "&" makes the label show a literal ampersand instead of treating it as a
            ' keyboard mnemonic marker.
            lbl_Company_Name.Text = M_Company_Data.Name.Trim.Replace("&", "&&")
        End If


        ' A station with no server port is forced to type "PC", so only a TAB station with a port
        ' uses the TCP path below.
        If M_FI_StationMaster.SERVER_PORT = 0 Then
            M_FI_StationMaster.StationType = "PC"

        End If


        ' Single quotes in the station name are doubled so the name stays inside the SQL string
        ' literal.
        Loc_Sql_Str = "select StationId from  FI_StationMaster where StationName='" & M_FI_StationMaster.StationName.Trim.Replace("'", "''") & "'"
        ' TAB stations send the query through the TCP server and keep it in M_TCP_IP_PASS_QUERY
        ' first. A failed TCP request ends the program.
        If M_FI_StationMaster.StationType = "TAB" Then
            M_TCP_IP_PASS_QUERY = Loc_Sql_Str
            If GetDataSet_FROM_TCPSERVER(Loc_Sql_Str, LOC_DS_REF_REMOVEOLD, True, Nothing) = True Then
            Else
                End
            End If
        Else
            LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
        End If

        ' After a query error (a new database has no FI_StationMaster), a Server gets one update
        ' pass, the same as below for a missing station row, and asks for a restart. Any error
        ' ends the application either way, so the next start runs against the updated database.
        If Loc_Err_Str.Trim <> "" Then
            ' Only the "Server" installation updates the schema here; clients fall through to the
            ' unconditional End below.
            If M_POS_CLIENT_SERVER = "Server" Then
                Call DoUpdateDataBase()
                ' Update sequence: DoUpdateDataBase, then a fresh PrisaTroTrans opened with the
                ' current database settings runs Update_Database and the common update.
                Dim Loc_DB_New As New PrisaTroTrans(True, "", "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
                Call Loc_DB_New.Update_Database()
                Call Loc_DB_New.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)
                Dim Loc_Restart As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Restart Application", "", True, 0, True)
                Loc_Restart.ShowDialog()
                Loc_Restart.Dispose()
                End
            End If
        End If
        ' Compares untrimmed, so an error string that is only whitespace also ends the program
        ' here.
        If Loc_Err_Str <> "" Then
            End
        End If

        ' StationID is taken from the first matching row. With no match it keeps its prior value,
        ' and the server branch below treats that as a missing station.
        If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count > 0 Then
            M_FI_StationMaster.StationID = LOC_DS_REF_REMOVEOLD.Tables(0).Rows(0)("StationId").ToString()
        End If


        ' Access SQL needs iif where SQL Server uses CASE. The Access lists alias the status
        ' column as "Status" followed by a no-break space (ChrW(160)), so its column name differs
        ' from the SQL Server "Status". Caller types 0 and 1 form the local and corporate lists,
        ' type 2 the supplier lists, and only the non-supplier lists include AccessCardNo.
        If M_MS_Access_Database = True Then
            X_Str_Caller_LOCAL_And_Corporate_List = "select FName,CallerID,MName,LName,EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,CallerIDNumber,iif(Caller_Type=0,'Local','Corporate') as [Caller Type],iif(Status=1,'Active','In-Active') as [Status" & ChrW(160) & "],(select zone_name from FI_ZONE_MASTER WHERE zone_cd=a.zone_cd) as [ZoneName],Access_Card_No as  [AccessCardNo]  from FI_Caller_Master a where Caller_Type in(0,1) order by  FName,CallerID "

            X_Str_Caller_LOCAL_And_Corporate_List_Active_Only = "select FName,CallerID,MName,LName,EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,CallerIDNumber,iif(Caller_Type=0,'Local','Corporate') as [Caller Type] ,iif(Status=1,'Active','In-Active') as [Status" & ChrW(160) & "],(select zone_name from FI_ZONE_MASTER WHERE zone_cd=a.zone_cd) as [ZoneName],Access_Card_No as  [AccessCardNo] from FI_Caller_Master a where Status=1 and Caller_Type in(0,1) order by  FName,CallerID "

            X_Str_Caller_Supplier_List = "select FName,CallerID,MName,LName,EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,CallerIDNumber,iif(Caller_Type=0,'Local','Corporate') as [Caller Type],iif(Status=1,'Active','In-Active') as [Status" & ChrW(160) & "],(select zone_name from FI_ZONE_MASTER WHERE zone_cd=a.zone_cd) as [ZoneName]  from FI_Caller_Master a where Caller_Type in(2) order by  FName,CallerID "

            X_Str_Caller_Supplier_List_Active = "select FName,CallerID,MName,LName,EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,CallerIDNumber,iif(Caller_Type=0,'Local','Corporate') as [Caller Type] ,iif(Status=1,'Active','In-Active') as [Status" & ChrW(160) & "],(select zone_name from FI_ZONE_MASTER WHERE zone_cd=a.zone_cd) as [ZoneName] from FI_Caller_Master a where Status=1 and Caller_Type in(2) order by  FName,CallerID "
        Else
            X_Str_Caller_LOCAL_And_Corporate_List = "select FName,CallerID,MName,LName,EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,CallerIDNumber,(case Caller_Type when 0 then 'Local' else 'Corporate' end) as [Caller Type],(case Status when 1 then 'Active' else 'In-Active' end) as [Status],(select zone_name from FI_ZONE_MASTER WHERE zone_cd=a.zone_cd) as [ZoneName],Access_Card_No as  [AccessCardNo] from FI_Caller_Master a where Caller_Type in(0,1) order by  FName,CallerID "

            X_Str_Caller_LOCAL_And_Corporate_List_Active_Only = "select FName,CallerID,MName,LName,EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,CallerIDNumber,(case Caller_Type when 0 then 'Local' else 'Corporate' end) as [Caller Type],(case Status when 1 then 'Active' else 'In-Active' end) as [Status],(select zone_name from FI_ZONE_MASTER WHERE zone_cd=a.zone_cd) as [ZoneName],Access_Card_No as  [AccessCardNo]  from FI_Caller_Master a where Status=1 and Caller_Type in(0,1) order by  FName,CallerID "

            X_Str_Caller_Supplier_List = "select FName,CallerID,MName,LName,EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,CallerIDNumber,(case Caller_Type when 0 then 'Local' else 'Corporate' end) as [Caller Type],(case Status when 1 then 'Active' else 'In-Active' end) as [Status],(select zone_name from FI_ZONE_MASTER WHERE zone_cd=a.zone_cd) as [ZoneName]  from FI_Caller_Master a where Caller_Type in(2) order by  FName,CallerID "

            X_Str_Caller_Supplier_List_Active = "select FName,CallerID,MName,LName,EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,CallerIDNumber,(case Caller_Type when 0 then 'Local' else 'Corporate' end) as [Caller Type],(case Status when 1 then 'Active' else 'In-Active' end) as [Status],(select zone_name from FI_ZONE_MASTER WHERE zone_cd=a.zone_cd) as [ZoneName]  from FI_Caller_Master a where Status=1 and Caller_Type in(2) order by  FName,CallerID "
        End If

        If M_POS_CLIENT_SERVER = "Server" Then
            Dim Loc_DB As PrisaTroTrans

            ' StationID is concatenated unquoted, so it must already hold a numeric value.
            Loc_Sql_Str = "select POS_Updated_Version_DateTime from FI_StationMaster where StationID=" & M_FI_StationMaster.StationID
            LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
            If Loc_Err_Str.Trim <> "" Then
                MsgBox(Loc_Err_Str, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else
                If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(LOC_DS_REF_REMOVEOLD.Tables(0).Rows(0).Item(0)) = False Then
                        ' A NULL stored date leaves LOC_DATE at its early default, which counts as
                        ' out of date.
                        LOC_DATE = LOC_DS_REF_REMOVEOLD.Tables(0).Rows(0).Item(0)
                    End If


                    ' The schema is upgraded only when the station's recorded update time is
                    ' earlier than this build's. Afterwards the global connection is reopened and
                    ' indexes are created, so later queries use the upgraded schema.
                    If LOC_DATE < M_POS_Updated_Version_DateTime Then
                        Call DoUpdateDataBase()
                        Loc_DB = New PrisaTroTrans(True, "", "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
                        Call Loc_DB.Update_Database()
                        Call Loc_DB.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)

                        Call M_Proc_Open_Connection_Gloablly()
                        CreateIndex(True)
                    End If
                Else
                    ' No station row yet: the same update sequence runs without reopening the
                    ' connection or creating indexes.
                    Call DoUpdateDataBase()
                    Loc_DB = New PrisaTroTrans(True, "", "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
                    Call Loc_DB.Update_Database()
                    Call Loc_DB.CommonUpdate_IXBEVO_AND_TMATSHOSP(True)
                End If
            End If
        End If
        ' Runs after StationID has been resolved and any schema update has finished.
        Call Check_Record_IN_Station_ID()
        M_Proc_Start_Listening()

        M_Demo_Module(M_Frm_Main_Entry.Cmd_MB_Register_License, False)
        If M_Window_User_IS_From_Remote_Session = False Then
            If Screen.AllScreens.Length > 1 Then
                ' The configured second-screen number must be at least 1 and below the screen
                ' count, so screen 0 is never used for it. Example: with 2 screens only number 1
                ' qualifies. The SlideShow folder is created before the form is placed on that
                ' screen.
                If M_Second_Screen_Number > 0 AndAlso M_Second_Screen_Number < Screen.AllScreens.Length Then
                    M_Second_Monitor_Available = True
                    If Directory.Exists(My.Application.Info.DirectoryPath & "\" & "SlideShow") = False Then
                        Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\" & "SlideShow")
                    End If
                    Frm_Second_Screen.Location = Screen.AllScreens(M_Second_Screen_Number).Bounds.Location
                    Frm_Second_Screen.Show()
                End If
            End If
        End If

        If M_Window_User_IS_From_Remote_Session = False Then
            ' Starts the external KOT display with arguments "1,2" and stores its process ID. A
            ' failure to start shows a "not found" message and loading continues.
            If M_FI_StationMaster.KOT_DISPLAY_REQUIRED = "Yes" Then
                Dim ExeName As String
                ExeName = ""
                ExeName = Application.StartupPath & "\" & "KOTDISPLAY.exe"
                Try

                    Dim myProcessStartInfo As New ProcessStartInfo
                    myProcessStartInfo.FileName = ExeName
                    myProcessStartInfo.Arguments = "1,2"

                    Dim myProcess As Process = Process.Start(myProcessStartInfo)
                    X_ProcessID_KOT_Display = myProcess.Id.ToString.Trim
                Catch ex As Exception
                    Dim KK As New MsgBoxThinkSoft(M_MsgBox_Title, "Process File : " & ExeName & " Not Found", "", True, 0, True)
                    KK.ShowDialog()
                    KK.Dispose()
                End Try
            End If
        End If
        If M_Window_User_IS_From_Remote_Session = False Then
            ' Same pattern for the food-acceptance display, without arguments.
            If M_FI_StationMaster.KOT_FOOD_ACCEPTANCE_REQUIRED = "Yes" Then
                Dim ExeName As String
                ExeName = ""
                ExeName = Application.StartupPath & "\" & "KitchenDisplay_Accept.exe"
                Try
                    Dim myProcessStartInfo As New ProcessStartInfo
                    myProcessStartInfo.FileName = ExeName

                    Dim myProcess As Process = Process.Start(myProcessStartInfo)
                    X_ProcessID_KOT_Display_ACCEPT = myProcess.Id.ToString.Trim
                Catch ex As Exception
                    Dim KK As New MsgBoxThinkSoft(M_MsgBox_Title, "Process File : " & ExeName & " Not Found", "", True, 0, True)
                    KK.ShowDialog()
                    KK.Dispose()
                End Try
            End If
        End If


        ' One specific company tag hides the language switch button; the comparison ignores case.
        If M_Company_Data.Tag IsNot Nothing Then
            If M_Company_Data.Tag.ToUpper = "TALVIRA" Then
                Cmd_Change_Laungage.Visible = False
            End If
        End If

        ' The spa service list buttons appear only for the Spa and Saloon business types.
        If M_Company_Data.Type_Of_Business = "Spa" Or M_Company_Data.Type_Of_Business = "Saloon" Then
            Cmd_Pending_Spa_Service_List.Visible = True
            Cmd_Over_Spa_Service_List.Visible = True
        Else
            Cmd_Pending_Spa_Service_List.Visible = False
            Cmd_Over_Spa_Service_List.Visible = False
        End If
        M_Proc_Log_IN_OUT_Record("LogIN")
        ' The error string is cleared so that only a pole-display failure fills it before the
        ' message below.
        Loc_Err_Str = ""
        If M_Window_User_IS_From_Remote_Session = False Then
            ' The pole display is set up only when a port setting exists. The welcome lines are
            ' written even after a failed port open, with any error from that write left in
            ' Loc_Err_Str.
            If M_FI_StationMaster.PoleDisplayCommPort_Setting IsNot Nothing Then
                If M_Pole_Display_Com_Port_Open(M_Pole_Display_Com_Port, Loc_Err_Str, "", M_FI_StationMaster.PoleDisplayCommPort_Setting.ToString.Trim) = False Then
                    Dim KK1 As New MsgBoxThinkSoft(M_MsgBox_Title, Loc_Err_Str, "", True, 0, True)
                    KK1.ShowDialog()
                    KK1.Dispose()
                End If
                M_Pole_Display_Write_Message(M_FI_StationMaster.PoleDisplayWelcomeMessage1.Trim, M_FI_StationMaster.PoleDisplayWelcomeMessage2.Trim, Loc_Err_Str)
            End If
        End If
        ' mode_master rows in Order_By sequence define the menu buttons. The same TCP-or-direct
        ' choice as the station lookup applies.
        Loc_Sql_Str = "select * from mode_master order by  Order_By"

        If M_FI_StationMaster.StationType = "TAB" Then
            M_TCP_IP_PASS_QUERY = Loc_Sql_Str
            If GetDataSet_FROM_TCPSERVER(Loc_Sql_Str, LOC_DS_REF_REMOVEOLD, True, Nothing) = True Then
            Else
                End
            End If
        Else
            LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
        End If
        ' An empty mode table runs the startup update and ends the program after asking for modes
        ' to be configured.
        If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count = 0 Then
            StartUp_Update()
            MsgBox("Please configure mode..............!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            End
        End If
        ' Index 0 is left unused; button k (1-based) is stored at Cmd_MB_Button_Array(k).
        ReDim Preserve Cmd_MB_Button_Array(LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count)

        Dim Loc_Left, Loc_Top, Loc_Height_diff, Loc_Width_diff As Int16

        Loc_Width_diff = 0
        Loc_Left = 0
        Loc_Top = 0

        ' Every generated button copies the template button's size. Rows are spaced by height + 1
        ' and columns by width + 1.
        Loc_Height_diff = Cmd_Mb_Button.Height
        Loc_Width_diff = Cmd_Mb_Button.Width


        Pnl_Main.Left = 3
        Pnl_Main.Top = 3
        Pnl_Main.BackColor = Color.Transparent

        Pnl_Image.Top = 3
        Pnl_Image.Height = Me.Height - 3


        ' Loc_Font is assigned to each button first but is replaced later in the loop by the
        ' template button's font.
        Loc_Font = New Font("Arial", 12, FontStyle.Bold)
        For LOOP_A_Int16 As Int16 = 0 To LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count - 1
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1) = New ThinkSoftLib001.ThinkSoftLib001
            If LOOP_A_Int16 <> 0 Then
                ' Four buttons per row: indexes 4, 8, 12 and so on start a new row at left 0. With
                ' 50-high buttons, index 4 sits at Top 51.
                If LOOP_A_Int16 Mod 4 = 0 Then
                    Loc_Top = Loc_Top + Loc_Height_diff + 1
                    Loc_Left = 0
                End If
            End If
            ' Only the first button gets the 35x35 image above bottom-centred text, and only when
            ' the business type is not Spa.
            If LOOP_A_Int16 + 1 = 1 Then
                If M_Company_Data.Type_Of_Business <> "Spa" Then
                    Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Image = (New Frm_Images).ImageList2.Images(0)
                    Cmd_MB_Button_Array(LOOP_A_Int16 + 1).ImageAlign = ContentAlignment.TopCenter
                    Dim LOC_XX As New Size
                    LOC_XX.Height = 35
                    LOC_XX.Width = 35
                    Cmd_MB_Button_Array(LOOP_A_Int16 + 1).ImageSize = LOC_XX
                    Cmd_MB_Button_Array(LOOP_A_Int16 + 1).TextAlign = ContentAlignment.BottomCenter

                End If
            End If
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Left = Loc_Left + 1
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Top = Loc_Top
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Height = Loc_Height_diff
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Width = Loc_Width_diff
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Radius = 40
            Loc_Left = Loc_Left + Loc_Width_diff + 1
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Visible = True

            ' The Tag holds the mode code. Buttons blanked for remote users below get Tag "0"
            ' instead.
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Tag = LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("MODE_CODE").ToString.Trim

            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Font = Loc_Font

            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Text = LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("mode_name").ToString.Trim
            ' Any status other than "A" shows the caption "NA", but the button stays enabled.
            If LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("status").ToString.Trim <> "A" Then
                Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Text = "NA"
            End If
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).BackColor = Cmd_Mb_Button.BackColor

            ' All six colour states use the same configured button colour, so hovering or pressing
            ' changes no colour.
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).BaseColor = X_Button_Color
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).BaseStrokeColor = X_Button_Color

            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).OnColor = X_Button_Color
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).OnStrokeColor = X_Button_Color
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).PressColor = X_Button_Color
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).PressStrokeColor = X_Button_Color

            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Font = Cmd_Mb_Button.Font
            Cmd_MB_Button_Array(LOOP_A_Int16 + 1).ForeColor = Cmd_Mb_Button.ForeColor
            ' Click, focus and mouse-move handlers are attached to each generated button as it is
            ' created.
            AddHandler Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Click, AddressOf Button_Action
            AddHandler Cmd_MB_Button_Array(LOOP_A_Int16 + 1).GotFocus, AddressOf Button_GotFocus_Event
            AddHandler Cmd_MB_Button_Array(LOOP_A_Int16 + 1).MouseMove, AddressOf X_Cmd_Mb_Button_MouseHover


            ' Mode 100 is always disabled and greyed.
            If LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("mode_code").ToString.Trim = "100" Then
                Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Enabled = False
                Cmd_MB_Button_Array(LOOP_A_Int16 + 1).ForeColor = Color.Gray
            End If

            Pnl_Main.Controls.Add(Cmd_MB_Button_Array(LOOP_A_Int16 + 1))
            If M_Window_User_IS_From_Remote_Session = True Then
                ' Remote-session users without cashier in/out rights see modes 100, 101, 102 and
                ' 105 captioned "NA" with Tag "0".
                If M_FI_StationMaster.ISRemote_User_CashierInOut_Required = True Then

                Else
                    If Val(LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("MODE_CODE").ToString.Trim) = "100" Or Val(LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("MODE_CODE").ToString.Trim) = "101" Or Val(LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("MODE_CODE").ToString.Trim) = "102" Or Val(LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("MODE_CODE").ToString.Trim) = "105" Then
                        Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Text = "NA"
                        Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Tag = "0"
                    End If

                End If

            End If

            ' On a main server, mode 104 is disabled and relabelled "MAIN SERVER".
            If LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("mode_code").ToString.Trim = "104" Then
                If M_Company_Data.MCB = "SERVER" Then
                    Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Enabled = False
                    Cmd_MB_Button_Array(LOOP_A_Int16 + 1).ForeColor = Color.Gray
                    Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Text = "MAIN SERVER"
                End If
            End If

            If M_Company_Data.Type_Of_Business = "Spa" Then
                ' For Spa, the fifth and sixth buttons by position are disabled, whatever their
                ' mode codes are.
                If (LOOP_A_Int16 + 1) = 5 Or (LOOP_A_Int16 + 1) = 6 Then
                    Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Enabled = False
                End If
            End If
            ' On a server (case-insensitive), every mode except 101, 102, 103, 107, 109 and 999 is
            ' captioned "NA". The mode-104 check above compares case-sensitively and applies only
            ' to exact "SERVER".
            If M_Company_Data.MCB.Trim.ToUpper = "SERVER" Then
                If Not (LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("mode_code").ToString.Trim = "101" Or LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("mode_code").ToString.Trim = "102" Or LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("mode_code").ToString.Trim = "103" Or LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("mode_code").ToString.Trim = "107" Or LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("mode_code").ToString.Trim = "109" Or LOC_DS_REF_REMOVEOLD.Tables(0).Rows(LOOP_A_Int16)("mode_code").ToString.Trim = "999") Then
                    Cmd_MB_Button_Array(LOOP_A_Int16 + 1).Text = "NA"
                End If
            End If
        Next


        ' Tag 1 marks the first language as current. Second-language IDs 2 to 6 set the button
        ' caption; any other ID leaves it unchanged.
        Cmd_Change_Laungage.Tag = 1

        If M_Second_Language_ID = 2 Then
            Cmd_Change_Laungage.Text = M_Arabic_Text
        ElseIf M_Second_Language_ID = 3 Then
            Cmd_Change_Laungage.Text = M_Chines_Simpified
        ElseIf M_Second_Language_ID = 4 Then
            Cmd_Change_Laungage.Text = M_Gujarati
        ElseIf M_Second_Language_ID = 5 Then
            Cmd_Change_Laungage.Text = M_Hindi
        ElseIf M_Second_Language_ID = 6 Then
            Cmd_Change_Laungage.Text = M_Turkish
        End If

        X_Language_ID_Selected = 1

        Cash_IN_OUT_Button_Setting()
        Process_Date_Caption()

        X_Load_Screen = True
        ' On non-server installations with a weighing-scale port other than "" or "NA", the
        ' matching scale form is shown and hidden at once, so its Load event runs while it stays
        ' out of sight.
        If M_Company_Data.MCB <> "SERVER" Then
            If M_FI_StationMaster.WS_Auto_Com_Port <> "" Then
                If M_FI_StationMaster.WS_Auto_Com_Port <> "NA" Then
                    ' One brand is always opened at 19200 baud and sets the communication flag;
                    ' every other brand passes its name and the trimmed port.
                    If M_FI_StationMaster.WS_Brand_Name = "RONGTA" Then
                        M_Weighing_Scale_Communication = True
                        Dim KK As New Frm_Rongta_Weigh_Scale(M_FI_StationMaster.WS_Auto_Com_Port, 19200)
                        KK.Show()
                        KK.Hide()
                    Else
                        Dim KK As New Frm_Weighing_Scale_Communication(M_FI_StationMaster.WS_Brand_Name, M_FI_StationMaster.WS_Auto_Com_Port.Trim)
                        KK.Show()
                        KK.Hide()
                    End If
                End If
            End If
        End If


        If M_Window_User_IS_From_Remote_Session = False Then
            If M_Company_Data.MCB <> "SERVER" Then
                If M_Cashier_ID <> 0 Then
                    Dim Loc_Minutes As Integer
                    ' Despite its name, Loc_Minutes holds whole hours since cashier login. More
                    ' than 8 warns; a login 9 hours ago gives "9 Hours Passed".
                    Loc_Minutes = DateDiff(DateInterval.Hour, M_Cashier_IN_Datetime, Now)
                    If Loc_Minutes > 8 Then
                        Loc_Err_Str = Loc_Minutes.ToString.Trim & " Hours Passed After Cashier LogIN, " & ChrW(13) & ChrW(10) & " Please do Cashier LogOUT"
                        Dim KK1 As New MsgBoxThinkSoft(M_MsgBox_Title, Loc_Err_Str, "", True, 0, True)
                        KK1.ShowDialog()
                        KK1.Dispose()
                    End If
                End If
            End If
        End If
        ' A specific company tag shows the special report panel, on the Server installation only.
        If M_Company_Data.Tag IsNot Nothing AndAlso M_Company_Data.Tag.ToString.ToUpper = "IXVETEC" Then
            If M_POS_CLIENT_SERVER = "Server" Then
                Pnl_Special_Report.Visible = True
                Pnl_Special_Report.BringToFront()
            End If
        End If

        If M_Window_User_IS_From_Remote_Session = False Then
            ' MESS_MBR must be text that converts to a Short, otherwise CShort throws and the load
            ' stops.
            Call M_Matured_Monthly_Bill_List(CShort(M_FI_StationMaster.MESS_MBR.ToString.Trim), False)
            Call M_Monthly_Pending_Bill_List(False)
        End If
        If M_Window_User_IS_From_Remote_Session = False Then
            Call M_Proc_Send_Pending_Email_From_FI_Pend_Events()
        End If
        If M_Window_User_IS_From_Remote_Session = True Then
            Me.Text = Me.Text & " (" & M_Screen_Height.ToString.Trim & "x" & M_Screen_Width.ToString.Trim & ")"
        End If


        ' The print-queue timer is stopped first and restarted only when KOT is required, the
        ' station asks for pending-print alerts and the session is local.
        Timer_For_Print_Que_Checking.Stop()
        If M_Company_Data.KOT_REQUIRED.Trim = "Yes" Then
            If M_Window_User_IS_From_Remote_Session = False Then
                If M_FI_StationMaster.KOT_Printing_Pending_Alert_Required.ToString.Trim = "Yes" Then
                    Timer_For_Print_Que_Checking.Start()
                End If
            End If
        Else
            Timer_For_Print_Que_Checking.Stop()
        End If

        ' Remote-desktop customer login state is reset, then filled from the FI_RDC_CUST_LOGIN row
        ' for this Windows user, if one exists.
        MM_FI_RDC_CUST_LOGIN_Y_N = False
        MM_FI_RDC_CUST_LOGIN_Y_N_USER_Name = ""
        MM_FI_RDC_CUST_LOGIN_Y_N_TABLE_NO = ""
        MM_FI_RDC_CUST_LOGIN_Y_N_RDC_USER_NAME = ""
        Loc_Sql_Str = "SELECT RDC_USER_NAME,TABLE_NO,USER_Name FROM FI_RDC_CUST_LOGIN where RDC_USER_NAME='" & M_Window_User_Name.Replace("'", "''") & "'"
        LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
        If Loc_Err_Str.Trim = "" Then
            If LOC_DS_REF_REMOVEOLD IsNot Nothing Then
                If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count > 0 Then
                    MM_FI_RDC_CUST_LOGIN_Y_N_USER_Name = LOC_DS_REF_REMOVEOLD.Tables(0).Rows(0)("USER_Name").ToString.Trim
                    MM_FI_RDC_CUST_LOGIN_Y_N_TABLE_NO = LOC_DS_REF_REMOVEOLD.Tables(0).Rows(0)("TABLE_NO").ToString.Trim
                    MM_FI_RDC_CUST_LOGIN_Y_N_RDC_USER_NAME = LOC_DS_REF_REMOVEOLD.Tables(0).Rows(0)("RDC_USER_NAME").ToString.Trim
                End If
            End If
        End If

        ' A table number with no FI_Table_Master row is reported and cleared.
        If MM_FI_RDC_CUST_LOGIN_Y_N_TABLE_NO <> "" Then
            Loc_Sql_Str = "select Table_no from FI_Table_Master where Table_no='" & MM_FI_RDC_CUST_LOGIN_Y_N_TABLE_NO.Trim.Replace("'", "''") & "'"
            LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
            If Loc_Err_Str.Trim = "" Then
                If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count = 0 Then
                    MsgBox("Sorry Table No : " & MM_FI_RDC_CUST_LOGIN_Y_N_TABLE_NO & " not define in Table Master.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    MM_FI_RDC_CUST_LOGIN_Y_N_TABLE_NO = ""
                End If
            End If
        End If

        ' The login's USER_Name is checked against FI_USERMAST first names; when it is not found,
        ' the remote user name is cleared.
        If MM_FI_RDC_CUST_LOGIN_Y_N_RDC_USER_NAME <> "" Then
            Loc_Sql_Str = "select First_name from FI_USERMAST where First_name='" & MM_FI_RDC_CUST_LOGIN_Y_N_USER_Name.Trim.Replace("'", "''") & "'"
            LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
            If Loc_Err_Str.Trim = "" Then
                If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count = 0 Then
                    MsgBox("Sorry User Name : " & MM_FI_RDC_CUST_LOGIN_Y_N_RDC_USER_NAME & " not define in User Master.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    MM_FI_RDC_CUST_LOGIN_Y_N_RDC_USER_NAME = ""

                End If
            End If
        End If
        ' The CDSR button shows only when the company flag is "1" and the session is local.
        If M_Company_Data.CDSR.Trim = "1" Then
            If M_Window_User_IS_From_Remote_Session = False Then

                Cmd_CDSR.Visible = True
            Else
                Cmd_CDSR.Visible = False
            End If
        Else
            Cmd_CDSR.Visible = False

        End If
        ' The title gets a control-type suffix; the client variant also shows the location code.
        If M_Company_Data.MCB = "CLIENT" Then
            Me.Text = Me.Text & "  [Control Type : CLIENT  Location :" & M_Company_Data.LOC_CODE & "] "
        End If
        If M_Company_Data.MCB = "SERVER" Then
            Me.Text = Me.Text & "  [Control Type : SERVER]"
        End If
        If M_Company_Data.MCB = "LOCAL" Then
            Me.Text = Me.Text & "  [Control Type : LOCAL]"
        End If

        ' Restores the language last chosen on this station. Any exception while doing so is
        ' swallowed, so startup continues in the default language.
        Try
            Loc_Sql_Str = "select Last_Selected_Language from  FI_StationMaster where StationID=" & M_FI_StationMaster.StationID
            LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", False)
            If Loc_Err_Str = "" Then
                If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(LOC_DS_REF_REMOVEOLD.Tables(0).Rows(0).Item(0)) = False Then
                        Cmd_Change_Laungage.Tag = 1
                        Cmd_Change_Laungage.Tag = LOC_DS_REF_REMOVEOLD.Tables(0).Rows(0).Item(0).ToString.Trim
                        ' The stored language is applied as is, not advanced to the next one.
                        XX_StartForLanguage = True
                        Cmd_Change_Laungage_Click(Nothing, Nothing)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        Call List_Of_Item_Below_Min_Qty()

        ' The package details button appears only when at least one package transaction exists.
        Loc_Sql_Str = "select top 1 RecordID from FI_Package_Trans_Header "
        LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
        If Loc_Err_Str.Trim = "" Then
            If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count > 0 Then
                Cmd_MB_Package_Details.Visible = True
            End If
        End If


        Loc_Sql_Str = "select top 1 InvoiceID "
        Loc_Sql_Str = Loc_Sql_Str & " from FI_KOT_AND_Delivery_Management "
        Loc_Sql_Str = Loc_Sql_Str & " where Kot_Process_DT is null "
        ' Pending deliveries due up to 23:59 of the server's current date qualify, so anything due
        ' later today still shows the management button.
        Loc_Sql_Str = Loc_Sql_Str & " and Expected_Delivery_DT <='" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy") & " 23:59'"

        LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
        If Loc_Err_Str.Trim = "" Then
            If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count > 0 Then
                Cmd_FI_KOT_AND_Delivery_Management.Visible = True
            End If
            LOC_DS_REF_REMOVEOLD.Dispose()
        End If

        Call PutPublicIPProcedure()

        ' Starts the DNS update timer only when a DNS database server name was read from the
        ' registry earlier.
        If M_OUR_DNS_DBserver.Trim <> "" Then
            Timer_For_DNS_Update.Enabled = True
            Timer_For_DNS_Update.Start()
        End If

        ' One specific location code shows the report button.
        If M_Company_Data.LOC_CODE = "ALBETIX ALBEZA" Then
            Cmd_VOX_Report.Visible = True
        End If

        ' A local or client installation running as Server, with a cloud database name configured,
        ' restarts the cloud auto-update program. Any running instance is killed and the code
        ' waits 2 seconds before starting a new one. Nothing happens when the executable is
        ' missing.
        If (M_Company_Data.MCB = "LOCAL" Or M_Company_Data.MCB = "CLIENT") And M_POS_CLIENT_SERVER = "Server" Then
            If M_Company_Data.Cloud_DB_Name <> "" Then
                Dim LOC_TE_EXE As String = ""

                LOC_TE_EXE = Application.StartupPath & "\" & "RestAutoUpdateCloud.exe"
                If (Dir(LOC_TE_EXE, FileAttribute.Normal) = "") Then
                Else
                    Call PrevInstance_ExeName_kill_Process(LOC_TE_EXE)
                    Thread.Sleep(2000)

                    Dim myProcessStartInfo As New ProcessStartInfo

                    myProcessStartInfo.FileName = LOC_TE_EXE
                    Dim myProcess As Process = Process.Start(myProcessStartInfo)
                End If
            End If
        End If

        If XXX_Is_Cloud_Restaurant_Sofware = True Then
            Pnl_Rest_Cloud_Details.Visible = True
            lbl_Cloud_Email_ID.Text = "Cloud Email : " & XXX_Cloud_EmailID
            lbl_Cloud_Exp_Date.Text = "Cloud Expiry : " & XXX_Cloud_ExpiryDate
            Me.Text = Me.Text & "  {ThinkSoft Rest. Cloud Utility}"

            ' The cloud account's last sign-in time is written in yyyy-MM-dd HH:mm through the
            ' separate cloud connection.
            Loc_Sql_Str = "update cust_rec_Restaurant_Cloud set Last_Software_IN_DT='" & Format(Now, "yyyy-MM-dd HH:mm") & "' where login_id='" & XXX_Cloud_EmailID.Replace("'", "''") & "'"
            ExecuteSQL_EVVOTIA(Loc_Sql_Str, Loc_Err_Str)
            Cmd_CDSR.Top = Cmd_CDSR.Top - Pnl_Rest_Cloud_Details.Height

            ' Adds the email column to the user table; any error from this statement is discarded
            ' by clearing Loc_Err_Str.
            Loc_Sql_Str = "alter table FI_USERMAST add User_Email_ID varchar(50) null"
            Call ExecuteSQL(Loc_Sql_Str, Loc_Err_Str)
            Loc_Err_Str = ""
            Dim Loc_User_ID As Int16

            Loc_Sql_Str = "select User_ID FROM  FI_USERMAST WHERE User_Email_ID ='" & XXX_Cloud_EmailID.Replace("'", "''") & "'"
            LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
            ' With no user for this cloud email, a new user is created with ID one above the
            ' current highest User_ID.
            If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count = 0 Then
                Loc_Sql_Str = "select max(User_ID) from FI_USERMAST "
                LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
                Loc_User_ID = LOC_DS_REF_REMOVEOLD.Tables(0).Rows(0).Item(0) + 1
                Dim Loc_Rand As String = ""
                Do
                    Dim Loc_Random_Bytes(3) As Byte
                    Using Loc_Random_Nos As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
                        Loc_Random_Nos.GetBytes(Loc_Random_Bytes)
                    End Using
                    ' A random 32-bit value is reduced modulo 25402557 and offset by 9999, giving
                    ' 9999 to 25412555, and its first four digits become the passcode. A remainder
                    ' of 1 gives 10000, so the code is "1000". The loop repeats until no user
                    ' already has that code.
                    Loc_Rand = (9999 + BitConverter.ToUInt32(Loc_Random_Bytes, 0) Mod 25402557UI).ToString.Trim.Substring(0, 4)
                    Loc_Sql_Str = "select Authorize_Code from FI_USERMAST where Authorize_Code='" & Loc_Rand & "'"
                    LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
                    If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count = 0 Then
                        Exit Do
                    End If
                Loop

                ' The station name becomes the first name and the cloud email the middle name. Job
                ' title 1, language 1 and status Active are fixed.
                Loc_Sql_Str = "insert into FI_USERMAST("
                Loc_Sql_Str = Loc_Sql_Str & " User_ID "
                Loc_Sql_Str = Loc_Sql_Str & ",First_name "
                Loc_Sql_Str = Loc_Sql_Str & ",Middle_name "
                Loc_Sql_Str = Loc_Sql_Str & ",Last_name "
                Loc_Sql_Str = Loc_Sql_Str & ",Job_Tile_ID"
                Loc_Sql_Str = Loc_Sql_Str & ",Mobile_No"
                Loc_Sql_Str = Loc_Sql_Str & ",loc_code "
                Loc_Sql_Str = Loc_Sql_Str & ",Authorize_Code "
                Loc_Sql_Str = Loc_Sql_Str & ",Preferred_Language_ID"
                Loc_Sql_Str = Loc_Sql_Str & ",Active_InActive "
                Loc_Sql_Str = Loc_Sql_Str & ",User_Email_ID"
                Loc_Sql_Str = Loc_Sql_Str & ") values("
                Loc_Sql_Str = Loc_Sql_Str & Loc_User_ID
                Loc_Sql_Str = Loc_Sql_Str & ",'" & M_FI_StationMaster.StationName.Replace("'", "''") & "'"
                Loc_Sql_Str = Loc_Sql_Str & ",'" & XXX_Cloud_EmailID.Replace("'", "''") & "'"
                Loc_Sql_Str = Loc_Sql_Str & ",' '"
                Loc_Sql_Str = Loc_Sql_Str & ",1"
                Loc_Sql_Str = Loc_Sql_Str & ",'MobileNo'"
                Loc_Sql_Str = Loc_Sql_Str & ",'" & M_Company_Data.LOC_CODE.Replace("'", "''") & "'"
                Loc_Sql_Str = Loc_Sql_Str & ",'" & Loc_Rand & "'"
                Loc_Sql_Str = Loc_Sql_Str & ",1"
                Loc_Sql_Str = Loc_Sql_Str & ",'Active'"
                Loc_Sql_Str = Loc_Sql_Str & ",'" & XXX_Cloud_EmailID.Replace("'", "''") & "'"
                Loc_Sql_Str = Loc_Sql_Str & ")"
                Call ExecuteSQL(Loc_Sql_Str, Loc_Err_Str)
                If Loc_Err_Str.Trim <> "" Then
                    MsgBox("Error while Creating user", MsgBoxStyle.Information, M_MsgBox_Title)
                Else
                    ' The passcode is shown on screen and also emailed to the cloud address; an
                    ' email failure is only reported.
                    Loc_Sql_Str = "your user created and your passcode is :" & Loc_Rand
                    MsgBox(Loc_Sql_Str, MsgBoxStyle.Information, M_MsgBox_Title)
                    If M_Proc_Send_Email(XXX_Cloud_EmailID, "", "pos.support@mail.example", Loc_Sql_Str, Loc_Sql_Str, Loc_Err_Str) = False Then
                        MsgBox("There is an error while sending the email " & Loc_Err_Str, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    End If
                End If
            Else
                Loc_User_ID = Val(LOC_DS_REF_REMOVEOLD.Tables(0).Rows(0).Item(0).ToString.Trim)
            End If
            ' A user with no rights yet receives every Right_Id from FI_Rights_Master for the
            ' company location.
            If Loc_User_ID > 0 Then
                Loc_Sql_Str = "select top 1  User_ID from FI_User_Rights_Master where User_ID= " & Loc_User_ID
                LOC_DS_REF_REMOVEOLD = GetDataSet(Loc_Sql_Str, Loc_Err_Str, "", True)
                If LOC_DS_REF_REMOVEOLD.Tables(0).Rows.Count = 0 Then
                    Loc_Sql_Str = "insert into FI_User_Rights_Master("
                    Loc_Sql_Str = Loc_Sql_Str & " Loc_Code"
                    Loc_Sql_Str = Loc_Sql_Str & ",User_ID"
                    Loc_Sql_Str = Loc_Sql_Str & ",Right_ID"
                    Loc_Sql_Str = Loc_Sql_Str & " ) select "
                    Loc_Sql_Str = Loc_Sql_Str & " '" & M_Company_Data.LOC_CODE.Replace("'", "''") & "'"
                    Loc_Sql_Str = Loc_Sql_Str & "," & Loc_User_ID
                    Loc_Sql_Str = Loc_Sql_Str & ",Right_Id "
                    Loc_Sql_Str = Loc_Sql_Str & " from FI_Rights_Master "
                    Call ExecuteSQL(Loc_Sql_Str, Loc_Err_Str)
                    If Loc_Err_Str.Trim <> "" Then
                        MsgBox("Error while defining security", MsgBoxStyle.Information, M_MsgBox_Title)
                    End If
                End If
            End If
        End If

        ' The startup form is disposed only after all loading is done, and then the main form is
        ' shown and activated.
        Frm_StartUp_Form.Dispose()

        Me.Show()
        Me.Activate()

        ' Top of -1 places the form's edge just above the top of the screen.
        Me.Top = -1

    End Sub


End Class
