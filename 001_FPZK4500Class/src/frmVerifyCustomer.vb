''' <summary>
''' This form identifies an employee or staff member by fingerprint, using the ZK engine control and
''' the templates stored in FI_Finger_Print. The constructor writes the connection settings into
''' shared GeneralFunctions fields before any query runs. Load clears the detail labels and starts
''' the engine. Each OnCapture stores the new template and compares it against every stored one. On
''' a match, the user id and authorization code go into public fields and the form hides rather than
''' closes, so the caller can still read XX_Return_User_ID, XX_Return_Auth_Code and strFPTemplate
''' afterwards. FormClosed stops the engine.
''' </summary>
Public Class frmVerifyCustomer
    Private Const strMsgTitle As String = "Employee / Staff Fingerprint Verification"

    Private dtCustomer As DataTable
    Private drCustomer As DataRow
    Private strSql As String = ""
    Private intCustId As Integer = 0

    Private blnError As Boolean = False
    ''' <summary>
    ''' Holds the latest captured template. Connect_FPS resets it to "", and Cmd_Key_Pad sets it to
    ''' "Key Pad" so a caller can tell a keypad choice from a scan.
    ''' </summary>
    Public strFPTemplate As String = ""
    Private strEnrolledFPTemplate As String = ""
    Private blnVerified As Boolean
    Private intSelectedRowIndex As Integer = 0
    ''' <summary>
    ''' Stays -1 until Connect_FPS runs; only 0 means the engine started, and Connect_FPDevice and
    ''' Disconnect_FPDevice both check it.
    ''' </summary>
    Private intInitEngStatus As Integer = -1

    Private objFS As System.IO.FileStream
    Private blnRegFeature As Boolean

    Private objStreamWriter As System.IO.StreamWriter

    Dim dicCustomer As New Dictionary(Of String, String)

    Dim xX_IXBEVO_User_Name As String
    Dim xX_IXBEVO_User_Password As String
    Dim xX_Db_Type As String
    Dim xX_DB_Name As String
    Dim xX_SQL_SERVER_NM As String
    ''' <summary>
    ''' Written only on a match in Search_FPTemplate; a failed scan leaves the previous value in
    ''' place.
    ''' </summary>
    Public XX_Return_User_ID As Long = 0
    Public XX_Return_Auth_Code As String = ""

    Sub New(ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String _
            , ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Caption As String, ByVal X_KeyPad_Required As Boolean)

        ' This call is required by the designer.
        InitializeComponent()
        Lbl_Caption.Text = ""
        ' A blank or whitespace-only caption leaves the label empty.
        If (X_Caption.Trim <> "") Then
            Lbl_Caption.Text = X_Caption
        End If

        xX_IXBEVO_User_Name = X_IXBEVO_User_Name
        xX_IXBEVO_User_Password = X_IXBEVO_User_Password
        xX_Db_Type = X_Db_Type
        xX_DB_Name = X_DB_Name
        xX_SQL_SERVER_NM = X_SQL_SERVER_NM
        ' These are shared module fields, so the settings apply to every later query made through
        ' GeneralFunctions, not just to this form.
        GeneralFunctions.M_IXBEVO_SQL_DB_NAME = X_DB_Name
        GeneralFunctions.M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM
        GeneralFunctions.M_SQL_User = "sa"
        ' This is an exact, case-sensitive comparison: "access" selects the non-Access branch.
        If X_Db_Type = "ACCESS" Then
            GeneralFunctions.M_MS_Access_Database = True
        Else
            GeneralFunctions.M_MS_Access_Database = False
        End If
        ' The same database name doubles as the Access file path when Access is selected.
        GeneralFunctions.M_IXBEVO_DB_Path_For_access = xX_DB_Name
        GeneralFunctions.M_IXBEVO_SQL_SERVER_NAME = xX_SQL_SERVER_NM
        GeneralFunctions.M_ACCESS_Password = "<ACCESS_PASSWORD>"
        GeneralFunctions.M_SQL_Password = "<SQL_PASSWORD>"


        If X_KeyPad_Required = True Then
            Cmd_Key_Pad.Visible = True
        Else
            Cmd_Key_Pad.Visible = False
        End If
    End Sub
    Private Sub frmVerifyCustomer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = strMsgTitle
        '' Here we fill data
        dtCustomer = New DataTable
        Init_Control()
        Connect_FPDevice()
    End Sub
    Private Sub frmVerifyCustomer_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub
    Private Sub frmVerifyCustomer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        dicCustomer.Clear()
        dicCustomer = Nothing
        '' Here we disconnect FP device
        Disconnect_FPDevice()

        dtCustomer.Rows.Clear()
        dtCustomer.Reset()
        dtCustomer = Nothing
    End Sub
    Private Sub Fill_Customer()
        dtCustomer.Clear()
    End Sub
    Public Function Connect_FPDevice() As Boolean
        Me.Cursor = Cursors.WaitCursor
        Connect_FPS()
        ' Any nonzero status, including a missing driver or scanner, gives False; Connect_FPS has
        ' already called EndEngine in that case.
        If intInitEngStatus <> 0 Then
            Me.Cursor = Cursors.Default
            MessageBox.Show("Cannot connect with FP Device.", strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Me.Cursor = Cursors.Default
        Return True
    End Function
    Public Function Disconnect_FPDevice() As Boolean
        ' When initialization failed, Connect_FPS already ended the engine, so EndEngine is not
        ' called a second time.
        If intInitEngStatus <> 0 Then
            Return False
        End If
        AxZKFPEngX1.EndEngine()
        lsbStatus.Items.Clear()
    End Function
    Private Sub Connect_FPS()
        lsbStatus.Items.Clear()
        strFPTemplate = ""
        ' Status 0 means success, 1 means the driver failed to load and 2 means no scanner is
        ' connected; the Select Case below reports each.
        intInitEngStatus = AxZKFPEngX1.InitEngine()
        '' Here we set scanner index as '0'
        AxZKFPEngX1.SensorIndex = 0
        AxZKFPEngX1.EnrollCount = 3
        lsbStatus.Items.Add("Scanner Engine Version : " + AxZKFPEngX1.FPEngineVersion.ToString)
        ' The engine is ended before the status is reported, and the serial number below is read
        ' only on success because every other case exits.
        If intInitEngStatus <> 0 Then
            AxZKFPEngX1.EndEngine()
        End If
        Select Case intInitEngStatus
            Case 0
                lsbStatus.Items.Add("Initialization has succeeded")
            Case 1
                lsbStatus.Items.Add("Cannot load the fingerprint driver...")
                Exit Sub
            Case 2
                lsbStatus.Items.Add("Fingerprint scanner has not been connected...")
                Exit Sub
            Case Else
                lsbStatus.Items.Add("other error")
                Exit Sub
        End Select
        lsbStatus.Items.Add("Serial No. : " + AxZKFPEngX1.SensorSN.ToString)
    End Sub
    Private Sub Init_Control()
        lblCustomerName.Text = ""
        lblGender.Text = ""
        lblDOB.Text = ""
        lblNationality.Text = ""
        lblMaritalStatus.Text = ""
        lblExperience.Text = ""
        lblMobileNo.Text = ""
        lblEMailId.Text = ""
        lblFPId.Text = ""
        lblRemark.Text = ""
    End Sub

    Private Sub Search_FPTemplate()
        Dim strSQL As String = ""
        Dim strErrMsg As String = ""
        Dim dsCustomer As New DataSet
        Dim dtCustomer As New DataTable

        ' The subquery attaches each user's Authorize_Code from fi_usermast. With no WHERE clause,
        ' every enrolled template is fetched and compared in memory.
        strSQL = "select user_id,FP_Data"
        strSQL += ",(select Authorize_Code from fi_usermast where user_id = a.user_id) as [AuthCode]"
        strSQL += "   from FI_Finger_Print a"
        dsCustomer = GetDataSet(strSQL, strErrMsg, "", True)
        blnVerified = False

        ' This is a linear scan where the first match wins. For rows A (no match), B (match), C
        ' (match), user B is returned and C is never checked.
        For intRow As Short = 0 To dsCustomer.Tables(0).Rows.Count - 1
            strEnrolledFPTemplate = dsCustomer.Tables(0).Rows(intRow).Item("FP_Data").ToString
            blnVerified = AxZKFPEngX1.VerFingerFromStr(strEnrolledFPTemplate, strFPTemplate, False, blnRegFeature)
            If blnVerified Then
                ' CLng throws if user_id is empty or not numeric.
                XX_Return_User_ID = CLng(dsCustomer.Tables(0).Rows(intRow).Item("user_id").ToString.Trim)
                XX_Return_Auth_Code = dsCustomer.Tables(0).Rows(intRow).Item("AuthCode").ToString.Trim
                ' Hiding keeps the form alive so the caller can read the returned fields.
                Me.Hide()
                Exit For
            End If
        Next
        ' Also shown when the table has no rows, because the loop body never runs.
        If blnVerified = False Then
            MessageBox.Show("Sorry Employee / Staff not found.", strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.Hide()
    End Sub
    Private Sub AxZKFPEngX1_OnFingerTouching(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Compares two template strings directly, without a database query. On no match the function
    ''' ends without a Return, so it yields the default Boolean False.
    ''' </summary>
    Public Function CheckFPData(ByVal strEnrolledFPTemplateX As String, ByVal strFPTemplateX As String) As Boolean
        Dim blnVerifiedX As Boolean = False
        Dim blnRegFeature As Boolean
        blnVerifiedX = AxZKFPEngX1.VerFingerFromStr(strEnrolledFPTemplateX, strFPTemplateX, False, blnRegFeature)
        If blnVerifiedX = True Then
            Return True
        End If
    End Function
    ''' <summary>
    ''' Every capture triggers a full search, so a failed match leaves the form open for another
    ''' try.
    ''' </summary>
    Private Sub AxZKFPEngX1_OnCapture(ByVal sender As System.Object, ByVal e As AxZKFPEngXControl.IZKFPEngXEvents_OnCaptureEvent) Handles AxZKFPEngX1.OnCapture
        '' Here we set the FPEngineData property as strFPEngineTemplate
        strFPTemplate = AxZKFPEngX1.GetTemplateAsString
        Search_FPTemplate()
    End Sub

    Private Sub AxZKFPEngX1_OnFingerTouching_1(sender As Object, e As EventArgs) Handles AxZKFPEngX1.OnFingerTouching

    End Sub

    Private Sub AxZKFPEngX1_OnImageReceived(sender As Object, e As AxZKFPEngXControl.IZKFPEngXEvents_OnImageReceivedEvent) Handles AxZKFPEngX1.OnImageReceived
        ' The previous image is detached and disposed before being replaced, so each scan does not
        ' leave an undisposed image behind.
        Dim imgOld As Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If imgOld IsNot Nothing Then
            imgOld.Dispose()
        End If
        Dim strFilePath As String
        ' A single file in the application directory, deleted and rewritten on every scan.
        strFilePath = My.Application.Info.DirectoryPath + "\FPTemplate.jpg"
        If System.IO.File.Exists(strFilePath) Then
            '' Here we delete file if it's existed before
            System.IO.File.Delete(strFilePath)
        End If
        Try
            ' Only IOException is caught here; other exceptions from SaveJPG propagate.
            AxZKFPEngX1.SaveJPG(strFilePath)
        Catch eX As System.IO.IOException
            MessageBox.Show(eX.Message, strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        '' Here we declare a filestream object
        objFS = New System.IO.FileStream(strFilePath, IO.FileMode.Open, System.IO.FileAccess.Read)
        '' Here we show the fingerprint template via Picturebox
        Using imgTemp As Image = Image.FromStream(objFS)
            ' Copying into a new Bitmap frees the displayed image from the stream. An image read
            ' by Image.FromStream needs its stream to stay open, and this stream is closed just
            ' below.
            PictureBox1.Image = New Bitmap(imgTemp)
        End Using
        '' Here we close filestream
        objFS.Close()
        '' Here we declare filestream as nothing..
        objFS = Nothing
    End Sub

    Private Sub Cmd_Key_Pad_Click(sender As Object, e As EventArgs) Handles Cmd_Key_Pad.Click
        ' No fingerprint is checked on this path, and the return fields keep their previous
        ' values.
        strFPTemplate = "Key Pad"
        Me.Hide()
    End Sub
End Class
