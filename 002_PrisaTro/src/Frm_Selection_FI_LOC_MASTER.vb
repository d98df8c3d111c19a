''' <summary>
''' Lets the user pick locations from a checklist. On load, grid fg1 is filled from FI_LOC_MASTER
''' with non-group location short names plus a checkbox column. Rows whose quoted name appears in
''' the string given to the constructor start ticked. Process joins the ticked names into a
''' comma-separated list of single-quoted names, stores it in xx_ReturnString and hides the form so
''' the caller can read it. That string can be passed back into New later to restore the same ticks.
''' </summary>
Public Class Frm_Selection_FI_LOC_MASTER

    Public xx_ReturnString As String
    Dim XX_Selected_Locations As String

    Sub New(ByVal X_Selected_Locations As String)
        InitializeComponent()
        XX_Selected_Locations = X_Selected_Locations
    End Sub

    Private Sub Frm_Selection_FI_LOC_MASTER_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Fill_Data()
        Call Resize_Form(Me)

        fg1.Font = New Font("Arial", 18, FontStyle.Bold)
        ' Column 2 holds the location name and is locked, so only the tick column can be edited.
        fg1.Cols(2).AllowEditing = False

    End Sub

    Private Sub Fill_Data()
        Dim Sel_Qry As String = ""
        Dim M_ErrorLog As String = ""
        Dim G_Dset As New DataSet

        ' The literal '0' gives each row a first data column, which becomes the tick box once it
        ' is retyped as Boolean below.
        Sel_Qry = "select '0' as [Select]"
        Sel_Qry = Sel_Qry & ",LOC_SNAME  "
        Sel_Qry = Sel_Qry & " from FI_LOC_MASTER "
        Sel_Qry = Sel_Qry & " where GROUP_YN='N' order by LOC_SNAME"
        Try

            G_Dset = GetDataSet(Sel_Qry, M_ErrorLog, "", True)

            If Trim(M_ErrorLog) <> "" Then Throw New Exception(M_ErrorLog)

            fg1.DataSource = G_Dset.Tables(0)


            Call M_Proc_Fg_Beautification(fg1, True)

            fg1.Cols(1).DataType = GetType(System.Boolean)

            If XX_Selected_Locations <> "" Then

                For i As Short = 1 To fg1.Rows.Count - 1
                    ' Expects the quoted list built by Cmd_Process_Click, so the name is searched
                    ' with its quotes, and a match may start at index 0.
                    If XX_Selected_Locations.IndexOf("'" & fg1(i, 2).ToString.Trim & "'") >= 0 Then
                        fg1(i, 1) = "1"
                    End If
                Next

            End If

        Catch ex As Exception
            MsgBox(M_ErrorLog, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End Try

    End Sub

   Private Sub Cmd_Process_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Process.Click
        Dim X_Selected_Account As String = ""

        Try
            For I As Short = 1 To fg1.Rows.Count - 1
                ' Cells set by code hold "1", while a Boolean cell ticked by the user reads back
                ' as "True", so both count as selected.
                If fg1(I, 1).ToString.Trim = "1" Or fg1(I, 1).ToString.Trim = "True" Then
                    X_Selected_Account = X_Selected_Account & "'" & fg1(I, 2).ToString.Trim & "',"

                End If
            Next
            ' Drops the trailing comma: ticking A and B builds "'A','B',", which becomes
            ' "'A','B'". If nothing is ticked, the result stays empty.
            If Trim(X_Selected_Account) <> "" Then X_Selected_Account = X_Selected_Account.Substring(0, X_Selected_Account.Trim.Length - 1)
        Catch ex As Exception

        End Try
        Me.xx_ReturnString = X_Selected_Account
        ' Hide keeps the instance alive, so the caller can still read xx_ReturnString afterwards.
        Call Me.Hide()

   End Sub

    Private Sub Chk_Select_All_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_Select_All.CheckedChanged
        For I As Short = 1 To fg1.Rows.Count - 1

            If Chk_Select_All.Checked = True Then
                fg1(I, 1) = "1"
            Else
                fg1(I, 1) = "0"
            End If
        Next
    End Sub

End Class
