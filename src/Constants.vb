' Supplies fixed file paths for the program: data lists under the user's application data folder
' and documentation beside the executable.
Imports System.Environment

Public Class Constants

    Public Shared ReadOnly EXTENSION As String = "lbl"
    ''' <summary>
    ''' Shared initializers run in declaration order, so this and DOC_FOLDER must stay above the
    ''' paths built from them.
    ''' </summary>
    Public Shared ReadOnly DATA_FOLDER As String = GetFolderPath(SpecialFolder.ApplicationData) & "\Ixvelio\data"
    Public Shared ReadOnly DOC_FOLDER As String = My.Application.Info.DirectoryPath & "\Doc"

    Public Shared ReadOnly NAME_LIST_A_FILENAME As String = DATA_FOLDER & "\STRINGS_A.txt"
    Public Shared ReadOnly NAME_LIST_B_FILENAME As String = DATA_FOLDER & "\STRINGS_B.txt"
    Public Shared ReadOnly NAME_LIST_C_FILENAME As String = DATA_FOLDER & "\STRINGS_C.txt"
    Public Shared ReadOnly CIRCUIT_HOME_FILENAME As String = DATA_FOLDER & "\PANEL_H.txt"

    Public Shared ReadOnly USERS_GUIDE_FILENAME As String = DOC_FOLDER & "\操作説明書.pdf"

End Class
