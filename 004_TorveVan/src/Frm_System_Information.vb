''' <summary>
''' Lists this computer, the program and the station it runs as, and the database it works on, as
''' read when the screen opens.
''' </summary>
Public Class Frm_System_Information

    ''' <summary>
    ''' Builds the whole text once, when the screen opens: one "Label : value" line per fact, with
    ''' empty entries that leave blank lines between the machine, program/station and database
    ''' groups. The lines are joined with CR LF into the text box, so anything that changes while
    ''' the screen stays open is not shown.
    ''' </summary>
    Private Sub Frm_System_Information_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X_Lines As New List(Of String)
        X_Lines.Add("Computer Name      : " & Environment.MachineName)
        X_Lines.Add("User Name          : " & Environment.UserName)
        ' IIf returns Object, and the concatenation turns it back into text; on a 64-bit system
        ' the line ends in " (64 bit)".
        X_Lines.Add("Operating System   : " & Environment.OSVersion.ToString & IIf(Environment.Is64BitOperatingSystem, " (64 bit)", " (32 bit)"))
        X_Lines.Add("Processors         : " & Environment.ProcessorCount)
        X_Lines.Add("Runtime Version    : " & Environment.Version.ToString)
        ' Only the primary monitor is measured, whichever monitor this form is on.
        X_Lines.Add("Screen             : " & Screen.PrimaryScreen.Bounds.Width & " x " & Screen.PrimaryScreen.Bounds.Height)
        X_Lines.Add("IP Address         : " & M_Proc_Get_Local_IP())
        X_Lines.Add("MAC Address        : " & GetMacAddress())
        X_Lines.Add("")
        X_Lines.Add("Application        : " & Application.ProductName & " " & Application.ProductVersion)
        X_Lines.Add("Application Folder : " & Application.StartupPath)
        X_Lines.Add("Reference No       : " & License_Module.M_Proc_Get_Volume_SR())
        X_Lines.Add("Station            : " & M_FI_StationMaster.StationID & " - " & M_FI_StationMaster.StationName)
        X_Lines.Add("Station Type       : " & M_FI_StationMaster.StationType)
        X_Lines.Add("")
        X_Lines.Add("Database Type      : " & M_Type_Of_DataBase)
        X_Lines.Add("Database Server    : " & M_IXBEVO_SQL_SERVER_NAME)
        X_Lines.Add("Database Name      : " & M_IXBEVO_SQL_DB_NAME)
        Txt_System_Information.Text = String.Join(vbCrLf, X_Lines)
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Close ends the screen, while the pickers use Hide to keep a result readable; nothing is
        ' read back from this form.
        Me.Close()
    End Sub

End Class
