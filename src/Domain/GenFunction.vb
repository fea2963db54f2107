Imports System.Globalization
Imports System.IO
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Domain
    Public Class GenFunction
        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            ' Invariant culture keeps "/" in a format such as "dd/MM/yyyy" a literal slash
            ' whatever the server's culture.
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        Public Function ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String) As Boolean
            ' The whole text must match format exactly. "05/01/2026" with "dd/MM/yyyy" gives 5
            ' January, while "31/02/2026" or "2026-01-05" return False and leave value at
            ' Date.MinValue.
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function

        ''' <summary>Appends the message and the exception to ErrorLog.txt beside the database (the site's App_Data).</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal formName As String, ByVal userCode As String)
            ' DataDirectory is the app-domain value that the tests point at their own temporary
            ' folder. CreateDirectory does nothing if the folder already exists.
            Dim folder As String = CStr(AppDomain.CurrentDomain.GetData("DataDirectory"))
            Directory.CreateDirectory(folder)
            ' Each entry is a timestamped message line, then the exception's full text with its
            ' stack trace, then a blank line that separates entries.
            File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"),
                Date.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & Environment.NewLine &
                ex.ToString() & Environment.NewLine & Environment.NewLine)
        End Sub

        Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal addScriptTag As Boolean = False)
            ' With addScriptTag the script is deferred to jQuery's document-ready instead of
            ' running where it is placed.
            If addScriptTag Then script = "$(document).ready(function() {   " + script + "});"
            ' A new Guid key per call keeps every registered block distinct, so repeated calls in
            ' one request all run instead of being merged. True makes the ScriptManager wrap the
            ' text in script tags.
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub
    End Class
End Namespace
