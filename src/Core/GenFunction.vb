Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>Helpers shared by the hospital program's pages.</summary>
    Public Class GenFunction

        ''' <summary>
        ''' Registers the script through ScriptManager, so it also runs after partial postbacks, optionally
        ''' inside a document-ready wrapper. Each block gets its own key, so none is dropped as a repeat.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal addReady As Boolean = False)
            If addReady Then script = "$(document).ready(function() {   " & script & "});"
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        Public Function GetDateString(ByVal value As DateTime, ByVal pattern As String) As String
            Return value.ToString(pattern, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Parses the text exactly in the pattern, culture-invariant. False, and MinValue, when it does not fit.</summary>
        Public Function ConvertToDate(ByVal text As String, ByRef value As DateTime, ByVal pattern As String) As Boolean
            Return DateTime.TryParseExact(text, pattern, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function

        ''' <summary>
        ''' Appends the message and the exception to error.log in the LogFolder setting's folder (relative to
        ''' the application's folder). The two last arguments are the caller's extra details, written after it.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal detail1 As String, ByVal detail2 As String)
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("LogFolder"))
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "error.log"),
                               DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & " " & detail1 & " " & detail2 & vbCrLf & ex.ToString() & vbCrLf)
        End Sub

    End Class

End Namespace
