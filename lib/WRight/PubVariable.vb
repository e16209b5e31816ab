Imports System.Data.SQLite

''' <summary>
''' State shared by all rights-administration windows opened from one settings page.
''' </summary>
Public Class PubVariable
    Public User As String = ""
    Public UKey As String = ""
    ''' <summary>The program's database connection (the rights tables r_* live there).</summary>
    Public Conn As SQLiteConnection
End Class
