' Shows a customer's main address and up to five additional addresses in fixed label groups, and
' lets the user choose one of the additional ones. The constructor reads the customer's first name
' for the caption and then calls FillData, so every query runs before the form is displayed.
' FillData also marks in red the address already recorded for the current reference number. Each
' "OK" button passes its slot number (1–5) to UpdateAdditionalAddress. That method either rewrites
' the stored choice for the reference number, or, when there is no reference number, leaves the
' chosen slot in a public field for the caller.
Imports System.Data.SqlClient
Public Class Frm_Select_Customer_Additional_Address
    ''' <summary>
    ''' The caller ID is the key for every address query. The reference number is the key for the
    ''' stored choice in FI_Additional_Cust_Add.
    ''' </summary>
    Dim XX_Caller_ID As Int16
    Dim XX_Ref_no As Int64
    Dim XX_Customer_First_Name As String
    ''' <summary>
    ''' Holds the chosen slot only when the form was opened with a reference number of zero or less.
    ''' In every other case it stays 0, which is also its value if the user exits without choosing.
    ''' </summary>
    Public XX_Select_Address_ID As Int64 = 0
    Public Sub New(ByVal X_Caller_ID As Int16, ByVal X_Ref_No As Int64)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_Caller_ID = X_Caller_ID
        XX_Ref_no = X_Ref_No
        Dim XX_Command As String = ""
        Dim XX_conString As String = ""
        ' Create DataSets.
        Dim XX_DataSet = New DataSet()
        ' Only the first returned row supplies the name. If no row comes back, the name stays
        ' Nothing and the caption ends right after the colon.
        XX_Command = "select Fname from FI_Caller_Master where CallerIDNumber=" & XX_Caller_ID
        XX_DataSet = GetDataSet(XX_Command, XX_conString, "", True)
        If XX_DataSet IsNot Nothing Then
            If XX_DataSet.Tables(0).Rows.Count > 0 Then
                XX_Customer_First_Name = XX_DataSet.Tables(0).Rows(0)("Fname").ToString.Trim
            End If
        End If
        Me.Text = "Please Select Address for Customer : " & XX_Customer_First_Name
        Resize_Form(Me)
        FillData()
    End Sub

    Private Sub Frm_Select_Customer_Additional_Address_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
    Private Sub FillData()
        Dim XX_Command As String = ""
        Dim XX_conString As String = ""
        ' Create DataSets.
        Dim XX_DataSet = New DataSet()
        ' The main address fills the lbl01 labels. It is shown for display only and has no OK
        ' button of its own.
        XX_Command = "select Addl1,Addl2,Addl3,Addl4,Addl5 from FI_Caller_Master where CallerIDNumber=" & XX_Caller_ID
        XX_DataSet = GetDataSet(XX_Command, XX_conString, "", True)
        If XX_DataSet IsNot Nothing Then
            If XX_DataSet.Tables(0).Rows.Count > 0 Then
                lbl01_line_01.Text = XX_DataSet.Tables(0).Rows(0)("Addl1").ToString.Trim
                lbl01_line_02.Text = XX_DataSet.Tables(0).Rows(0)("Addl2").ToString.Trim
                lbl01_line_03.Text = XX_DataSet.Tables(0).Rows(0)("Addl3").ToString.Trim
                lbl01_line_04.Text = XX_DataSet.Tables(0).Rows(0)("Addl4").ToString.Trim
                lbl01_line_05.Text = XX_DataSet.Tables(0).Rows(0)("Addl5").ToString.Trim
            End If
        End If

        XX_Command = "select RecordID,Addl1,Addl2,Addl3,Addl4,Addl5 from FI_Caller_Master_Additional_Add where CallerIDNumber=" & XX_Caller_ID
        XX_DataSet = GetDataSet(XX_Command, XX_conString, "", True)
        If XX_DataSet IsNot Nothing Then
            If XX_DataSet.Tables(0).Rows.Count > 0 Then
                ' Each row is routed by its RecordID, and only the values 1 to 5 match a group.
                ' Val returns 0 for blank or non-numeric text, so such rows are skipped. If two
                ' rows share a RecordID, the later row overwrites the labels filled by the earlier
                ' one.
                For r As Int16 = 0 To XX_DataSet.Tables(0).Rows.Count - 1
                    If Val(XX_DataSet.Tables(0).Rows(r)("RecordID").ToString.Trim) = 1 Then
                        ' A group is made visible only when a row with its RecordID exists, so the
                        ' slots on screen show which additional addresses the customer has.
                        Grp_Address_01.Visible = True
                        lbl_Addl01_line_01.Text = XX_DataSet.Tables(0).Rows(r)("Addl1").ToString.Trim
                        lbl_Addl01_line_02.Text = XX_DataSet.Tables(0).Rows(r)("Addl2").ToString.Trim
                        lbl_Addl01_line_03.Text = XX_DataSet.Tables(0).Rows(r)("Addl3").ToString.Trim
                        lbl_Addl01_line_04.Text = XX_DataSet.Tables(0).Rows(r)("Addl4").ToString.Trim
                        lbl_Addl01_line_05.Text = XX_DataSet.Tables(0).Rows(r)("Addl5").ToString.Trim
                    End If
                    If Val(XX_DataSet.Tables(0).Rows(r)("RecordID").ToString.Trim) = 2 Then
                        Grp_Address_02.Visible = True
                        lbl_Addl02_line_01.Text = XX_DataSet.Tables(0).Rows(r)("Addl1").ToString.Trim
                        lbl_Addl02_line_02.Text = XX_DataSet.Tables(0).Rows(r)("Addl2").ToString.Trim
                        lbl_Addl02_line_03.Text = XX_DataSet.Tables(0).Rows(r)("Addl3").ToString.Trim
                        lbl_Addl02_line_04.Text = XX_DataSet.Tables(0).Rows(r)("Addl4").ToString.Trim
                        lbl_Addl02_line_05.Text = XX_DataSet.Tables(0).Rows(r)("Addl5").ToString.Trim
                    End If
                    If Val(XX_DataSet.Tables(0).Rows(r)("RecordID").ToString.Trim) = 3 Then
                        Grp_Address_03.Visible = True
                        lbl_Addl03_line_01.Text = XX_DataSet.Tables(0).Rows(r)("Addl1").ToString.Trim
                        lbl_Addl03_line_02.Text = XX_DataSet.Tables(0).Rows(r)("Addl2").ToString.Trim
                        lbl_Addl03_line_03.Text = XX_DataSet.Tables(0).Rows(r)("Addl3").ToString.Trim
                        lbl_Addl03_line_04.Text = XX_DataSet.Tables(0).Rows(r)("Addl4").ToString.Trim
                        lbl_Addl03_line_05.Text = XX_DataSet.Tables(0).Rows(r)("Addl5").ToString.Trim
                    End If
                    If Val(XX_DataSet.Tables(0).Rows(r)("RecordID").ToString.Trim) = 4 Then
                        Grp_Address_04.Visible = True
                        lbl_Addl04_line_01.Text = XX_DataSet.Tables(0).Rows(r)("Addl1").ToString.Trim
                        lbl_Addl04_line_02.Text = XX_DataSet.Tables(0).Rows(r)("Addl2").ToString.Trim
                        lbl_Addl04_line_03.Text = XX_DataSet.Tables(0).Rows(r)("Addl3").ToString.Trim
                        lbl_Addl04_line_04.Text = XX_DataSet.Tables(0).Rows(r)("Addl4").ToString.Trim
                        lbl_Addl04_line_05.Text = XX_DataSet.Tables(0).Rows(r)("Addl5").ToString.Trim
                    End If
                    If Val(XX_DataSet.Tables(0).Rows(r)("RecordID").ToString.Trim) = 5 Then
                        Grp_Address_05.Visible = True
                        lbl_Addl05_line_01.Text = XX_DataSet.Tables(0).Rows(r)("Addl1").ToString.Trim
                        lbl_Addl05_line_02.Text = XX_DataSet.Tables(0).Rows(r)("Addl2").ToString.Trim
                        lbl_Addl05_line_03.Text = XX_DataSet.Tables(0).Rows(r)("Addl3").ToString.Trim
                        lbl_Addl05_line_04.Text = XX_DataSet.Tables(0).Rows(r)("Addl4").ToString.Trim
                        lbl_Addl05_line_05.Text = XX_DataSet.Tables(0).Rows(r)("Addl5").ToString.Trim
                    End If
                Next
            End If
        End If
        ' This reads the previously stored choice for this reference number. Only the first row is
        ' used.
        Dim XX_Add_ID As Int16 = 0
        XX_Command = "select Add_Record_ID from FI_Additional_Cust_Add where Ref_no= " & XX_Ref_no
        XX_DataSet = GetDataSet(XX_Command, XX_conString, "", True)
        If XX_DataSet IsNot Nothing Then
            If XX_DataSet.Tables(0).Rows.Count > 0 Then
                ' The trimmed text is converted implicitly to Int16. For example, a stored value
                ' of "3" highlights Grp_Address_03, while 0 or any value above 5 highlights
                ' nothing.
                XX_Add_ID = XX_DataSet.Tables(0).Rows(0)("Add_Record_ID").ToString.Trim
                If XX_Add_ID > 0 Then
                    If XX_Add_ID = 1 Then Grp_Address_01.BackColor = Color.Red
                    If XX_Add_ID = 2 Then Grp_Address_02.BackColor = Color.Red
                    If XX_Add_ID = 3 Then Grp_Address_03.BackColor = Color.Red
                    If XX_Add_ID = 4 Then Grp_Address_04.BackColor = Color.Red
                    If XX_Add_ID = 5 Then Grp_Address_05.BackColor = Color.Red
                End If
            End If
        End If

        XX_DataSet = Nothing
    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        Dim XX_Command As String = ""
        Dim XX_conString As String = ""

        ' Closing without a choice deletes any stored selection for this reference number. The
        ' next time the form opens, no group is highlighted.
        XX_Command = "delete from FI_Additional_Cust_Add where ref_no =" & XX_Ref_no
        ExecuteSQL(XX_Command, XX_conString)
        Me.Dispose()
    End Sub
    Private Sub Cmd_MB_Address01_OK_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Address01_OK.Click
        UpdateAdditionalAddress(1)
    End Sub
    ''' <summary>
    ''' For example, pressing the third OK button with reference 1200 deletes the rows for 1200 and
    ''' then inserts (1200, 3). With a reference of 0, nothing is written and XX_Select_Address_ID
    ''' becomes 3.
    ''' </summary>
    Private Sub UpdateAdditionalAddress(ByVal X_Cust_Record_ID As Int16)
        Dim XX_Command As String = ""
        Dim XX_conString As String = ""
        If XX_Ref_no > 0 Then
            ' The delete runs before the insert so that, through this form, each reference number
            ' keeps at most one stored address choice.
            XX_Command = "delete from FI_Additional_Cust_Add where ref_no =" & XX_Ref_no
            ExecuteSQL(XX_Command, XX_conString)

            XX_Command = "insert into FI_Additional_Cust_Add"
            XX_Command = XX_Command & "(Ref_no"
            XX_Command = XX_Command & ",Add_Record_ID"
            XX_Command = XX_Command & ") values("
            XX_Command = XX_Command & XX_Ref_no
            XX_Command = XX_Command & "," & X_Cust_Record_ID
            XX_Command = XX_Command & ")"
            ExecuteSQL(XX_Command, XX_conString)
        Else
            XX_Select_Address_ID = X_Cust_Record_ID
        End If
        ' The form is disposed on both paths. A caller that needs XX_Select_Address_ID must read
        ' it from the form object it still holds.
        Me.Dispose()
    End Sub
    Private Sub Cmd_MB_Address02_OK_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Address02_OK.Click
        UpdateAdditionalAddress(2)
    End Sub
    Private Sub Cmd_MB_Address03_OK_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Address03_OK.Click
        UpdateAdditionalAddress(3)
    End Sub

    Private Sub Cmd_MB_Address04_OK_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Address04_OK.Click
        UpdateAdditionalAddress(4)
    End Sub

    Private Sub Cmd_MB_Address05_OK_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Address05_OK.Click
        UpdateAdditionalAddress(5)
    End Sub
End Class
