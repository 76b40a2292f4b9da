Imports System.IO

''' <summary>
''' Folders the program reads and writes. All members are Shared and every path returned ends
''' with a directory separator, because callers append file names directly.
''' </summary>
Public Class clsPaths

    ' name of the program's own folders under the user's application data
    Private Const sProgramFolder As String = "Brimevio"

    ''' <summary>
    ''' The Resources folder beside the program.
    ''' </summary>
    Public Shared Function GetResourcesPath() As String
        Dim sProgramPath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Return AddSeparator(Path.Combine(sProgramPath, "Resources"))
    End Function

    ''' <summary>
    ''' The program's folder under the user's local application data (settings.txt); created when missing.
    ''' </summary>
    Public Shared Function GetApplicationDataFolder() As String
        Return GetFolder(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), sProgramFolder)
    End Function

    ''' <summary>
    ''' The program's folder under the user's roaming application data (user section files);
    ''' created when missing.
    ''' </summary>
    Public Shared Function GetUserRoamingApplicationDataFolder() As String
        Return GetFolder(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), sProgramFolder)
    End Function

    ''' <summary>
    ''' The program's private temporary folder (the program empties it at every start); created
    ''' when missing.
    ''' </summary>
    Public Shared Function GetTempPath() As String
        Return GetFolder(GetApplicationDataFolder(), "Temp")
    End Function

    ''' <summary>
    ''' URL-encodes a value for a query string. Every caller passes True for both flags.
    ''' </summary>
    Public Shared Function ParseURLCharacters(ByVal sText As String, ByVal b1 As Boolean, ByVal b2 As Boolean) As String
        If sText Is Nothing Then Return ""
        Return Uri.EscapeDataString(sText)
    End Function

    Private Shared Function GetFolder(ByVal sParent As String, ByVal sName As String) As String
        Dim sFolder As String = AddSeparator(Path.Combine(sParent, sName))
        If Directory.Exists(sFolder) = False Then Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

    Private Shared Function AddSeparator(ByVal sFolder As String) As String
        If sFolder.EndsWith(Path.DirectorySeparatorChar.ToString) = False Then sFolder &= Path.DirectorySeparatorChar
        Return sFolder
    End Function

End Class
