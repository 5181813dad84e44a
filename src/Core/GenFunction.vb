Imports System.Globalization
Imports System.IO
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>
    ''' Shared helpers of the pages: the error log, date parsing and formatting, and client scripts.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Appends one line to App_Data/ErrorLog.txt under the site's root, creating the folder when
        ''' it is missing.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal s1 As String, ByVal s2 As String)
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data")
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"), String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3} {4}", Now, message, s1, s2, If(ex Is Nothing, "", ex.ToString().Replace(vbCrLf, " ").Replace(vbLf, " "))) & Environment.NewLine)
        End Sub

        ''' <summary>
        ''' Parses the text exactly in the given format. On failure returns False and leaves result
        ''' as it was.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef result As DateTime, ByVal format As String) As Boolean
            Dim parsed As DateTime
            If DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then
                result = parsed
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Registers a script on the page. With addScriptTag the script is wrapped in a jQuery
        ''' ready handler; the script tag itself is always added by the registration.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal [Script] As String, ByVal addScriptTag As Boolean)
            If addScriptTag Then
                [Script] = "$(document).ready(function() {   " & [Script] & "});"
            End If
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), [Script], True)
        End Sub

        Public Function GetDateString(ByVal value As DateTime, ByVal format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

    End Class

End Namespace
