''' <summary>
''' Event log, action rights, the item key, pending e-mails and the routines Module Main hands on to
''' PrisaTroTrans.
''' </summary>
Partial Module Main

    ''' <summary>Rights checked by M_Proc_Check_Actions_Rights, by their FI_Rights_Master ID.</summary>
    Public Enum eActions
        Re_Print_Bill = 1061
    End Enum

    ''' <summary>
    ''' The kind of a message box, passed where MsgBoxThinkSoft takes its count: a critical message
    ''' keeps the box's own count.
    ''' </summary>
    Public Enum eMessage_Type
        Critical = 0
    End Enum

    ''' <summary>
    ''' The report types the report viewer is opened with, passed where Frm_Report_Viewer takes its
    ''' language: a simple report shows the first language.
    ''' </summary>
    Public Enum RptType
        FI_Simple = 1
    End Enum

    ''' <summary>The caller-ID event log window, made on first use; closing it only hides it, so it
    ''' keeps its lines.</summary>
    Public ReadOnly Property gLogger As frmLog2
        Get
            If XX_gLogger Is Nothing Then XX_gLogger = New frmLog2
            Return XX_gLogger
        End Get
    End Property
    Private XX_gLogger As frmLog2

    ''' <summary>
    ''' Logs pEvent through PrisaTroTrans.Logevent: a line in &lt;AssemblyName&gt;.log beside the program
    ''' and a row in Error_Logevent.
    ''' </summary>
    Public Sub Logevent(ByVal pEvent As String)
        M_Proc_New_PrisaTroTrans().Logevent(pEvent)
    End Sub

    ''' <summary>
    ''' True when the current user holds right X_Right_Cd, or another user who holds it enters their
    ''' code (X_Passed_UserID is then that user). Otherwise False, with the reason shown when
    ''' X_Show_Message is True.
    ''' </summary>
    Public Function M_Proc_Check_Actions_Rights(ByVal X_Right_Cd As Integer, ByVal X_Show_Message As Boolean, ByRef X_Passed_UserID As Integer) As Boolean
        Dim X_Error_Message As String = ""
        If M_Proc_Check_Right_Of_Action(X_Right_Cd, X_Passed_UserID, X_Error_Message) Then Return True
        If X_Show_Message And X_Error_Message.Trim <> "" Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
        End If
        Return False
    End Function

    ''' <summary>
    ''' Gives FI_Itmmast its numeric item key ItemID: adds the column, numbers every item without one
    ''' after the highest ItemID in use, in ITEM_CD order, and makes the key unique. Safe to rerun.
    ''' </summary>
    Public Sub Add_ItemID()
        Dim X_Error As String = ""
        ExecuteSQL("alter table FI_Itmmast add ItemID int", X_Error)
        Dim X_DS As DataSet = GetDataSet("select max(ItemID) from FI_Itmmast", X_Error, "", False)
        If X_Error.Trim <> "" Then Exit Sub
        Dim X_ItemID As Long = Val(X_DS.Tables(0).Rows(0).Item(0).ToString)
        X_DS = GetDataSet("select ITEM_CD from FI_Itmmast where ItemID is null order by ITEM_CD", X_Error, "", False)
        If X_Error.Trim <> "" Then Exit Sub
        For Each X_Row As DataRow In X_DS.Tables(0).Rows
            X_ItemID += 1
            ExecuteSQL_With_Parameters("update FI_Itmmast set ItemID = ? where ITEM_CD = ?", X_Error, X_ItemID, X_Row("ITEM_CD"))
        Next
        ExecuteSQL("create unique index IDX_FI_Itmmast_ItemID ON FI_Itmmast(ItemID)", X_Error)
    End Sub

    ''' <summary>
    ''' Loads the mail settings (FI_SmartReports_Email_Detail) into the M_Email_ / M_To_ variables
    ''' that later sends use. Without settings they stay as they were.
    ''' </summary>
    Public Sub M_Proc_Email_Variables()
        Dim X_SSL As String = ""
        Dim X_Result As String = ""
        If M_Proc_Get_SMPT_Address_From_db(M_Email_ID, M_To_Email_ID, M_Email_ID_Ref, M_To_CC_Email_ID, M_To_BCC_Email_ID, M_SMPT_Address, M_Email_Port_No, X_SSL, X_Result) Then
            M_Email_SSL = (X_SSL.Trim.ToUpper = "TRUE")
        End If
    End Sub

    ''' <summary>
    ''' Sends the e-mails queued in FI_Pend_Events, oldest first, with the mail settings, and removes
    ''' each one sent. Without mail settings nothing is sent; the first one that cannot be sent is
    ''' logged and stops the run, so the rest wait for the next start.
    ''' </summary>
    Public Sub M_Proc_Send_Pending_Email_From_FI_Pend_Events()
        Dim X_Error As String = ""
        Dim X_Result As String = ""
        M_SMPT_Address = ""
        M_Proc_Email_Variables()
        If M_SMPT_Address.Trim = "" Then Exit Sub
        Dim X_DS As DataSet = GetDataSet("select Event_ID,Event_Subject,Event_Detail from FI_Pend_Events order by Event_ID", X_Error, "", False)
        If X_Error.Trim <> "" Then Exit Sub
        For Each X_Row As DataRow In X_DS.Tables(0).Rows
            If M_Proc_Email_CHECK_SMPT_ADDRESS(M_SMPT_Address, M_Email_ID_Ref, M_Email_ID, M_To_Email_ID, M_Email_Port_No, M_Email_SSL, M_To_CC_Email_ID, M_To_BCC_Email_ID,
                                               X_Row("Event_Subject").ToString.Trim, X_Row("Event_Detail").ToString, "", X_Result) = False Then
                Logevent("Pending email not sent : " & X_Row("Event_Subject").ToString.Trim & " : " & X_Result)
                Exit For
            End If
            ExecuteSQL_With_Parameters("delete from FI_Pend_Events where Event_ID = ?", X_Error, X_Row("Event_ID"))
        Next
    End Sub

    ''' <summary>
    ''' The bill's distinct KOT numbers joined by commas ("" for none), from the open bill tables
    ''' when Is_Before_Settled is True, else from the settled ones.
    ''' </summary>
    Public Function Get_KOT_No_Against_Bill(ByVal X_Ref_no As Long, ByVal Is_Before_Settled As Boolean) As String
        Return M_Proc_New_PrisaTroTrans().Get_KOT_No_Against_Bill(X_Ref_no, Is_Before_Settled)
    End Function

    ''' <summary>
    ''' The DataSet as XML with its inline schema; when a path is given the same XML is also written
    ''' to that file.
    ''' </summary>
    Public Function M_Proc_DataSet_TO_XML_With_Schema(ByVal X_Ds As DataSet, ByRef X_FileNameWithPath As String) As String
        Return M_Proc_New_PrisaTroTrans().M_Proc_DataSet_TO_XML_With_Schema(X_Ds, X_FileNameWithPath)
    End Function

    ''' <summary>
    ''' Tells a CLIENT station (MCB) that its masters are kept at the server: shows the MCB modes
    ''' (CLIENT: all masters controlled by the server).
    ''' </summary>
    Public Sub M_Proc_Master_Controlled_By_RS()
        Dim X_MCB_Message As New MCB_Message(M_MsgBox_Title, "", "")
        X_MCB_Message.ShowDialog()
        X_MCB_Message.Dispose()
    End Sub

    ''' <summary>The main buttons' colour, from FI_Company_MASTER.Main_Button_Color_ARGB.</summary>
    Public Function M_Proc_Get_Button_Color() As Color
        Return M_Proc_New_PrisaTroTrans().M_Proc_Get_Button_Color()
    End Function

End Module
