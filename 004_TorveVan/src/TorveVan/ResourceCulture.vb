' Sets the thread's culture and UI culture and picks the Chinese or English resource set from
' them. Localized strings are then served through the shared LocRM manager. SetCurrentCulture must
' run before GetString, because LocRM is only assigned there.
Imports System
Imports System.Globalization
Imports System.Reflection
Imports System.Resources
Imports System.Threading

Namespace TorveVan
Class ResourceCulture
    Public Shared LocRM As ResourceManager

    Public Shared Function IsChinese() As Boolean
        ' Names are matched on "ZH" anywhere after upper-casing, so "zh-CN" and "zh-TW" both
        ' count.
        If Thread.CurrentThread.CurrentCulture.Name.ToUpper.Contains("ZH") = True Then
            Return True
        ElseIf Thread.CurrentThread.CurrentUICulture.Name.ToUpper.Contains("ZH") Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Sub SetCurrentCulture(ByVal name As String)
        ' Nothing or an empty name falls back to en-US; a name CultureInfo does not recognize
        ' throws here.
        If String.IsNullOrEmpty(name) Then name = "en-US"
        Dim Culture As New CultureInfo(name)
        Thread.CurrentThread.CurrentCulture = Culture
        Thread.CurrentThread.CurrentUICulture = Culture
        If Thread.CurrentThread.CurrentCulture.Name.ToUpper.Contains("ZH") = True Then
            LocRM = New ResourceManager(My.Resources.ResourceCN.ResourceManager.BaseName, Assembly.GetExecutingAssembly())
        ElseIf Thread.CurrentThread.CurrentUICulture.Name.ToUpper.Contains("ZH") Then
            LocRM = New ResourceManager(My.Resources.ResourceCN.ResourceManager.BaseName, Assembly.GetExecutingAssembly())
        Else
            LocRM = New ResourceManager(My.Resources.ResourceEN.ResourceManager.BaseName, Assembly.GetExecutingAssembly())
        End If

    End Sub
    ''' <summary>
    ''' Returns Nothing when the id is absent from the chosen resource set.
    ''' </summary>
    Public Shared Function GetString(ByVal id As String) As String
        Return LocRM.GetString(id)

    End Function
End Class
End Namespace
