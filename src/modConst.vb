''' <summary>
''' Holds program-wide constants and shared state: a -1 not-found marker, three page key strings,
''' and project fields with a loaded flag.
''' </summary>
Module modConst
    Public Const RevisionLetter As String = ""
    Public Const NOT_FOUND As Short = -1
    Public ProjectFile As String
    Public ProjectLoaded As Boolean
    Public SETTINGSFILE As String
    Public Const PAGE_DESC As String = "pagedesc"
    Public Const PAGE_TITLE As String = "pagetitle"
    Public Const PAGE_KEYWORDS As String = "pagekeywords"
End Module
