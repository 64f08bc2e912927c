Module modGlobals
    ''' <summary>
    ''' Has no New, so it is Nothing until assigned.
    ''' </summary>
    Public cProject As LibSpacejock.clsSettings
    Public Cache As New clsCache
    ''' <summary>
    ''' Shared instance; frmGlobalVar reads and writes globals through it.
    ''' </summary>
    Public cGen As New clsGen
    Public cPaths As New clsPaths 'Local Group, Project, App
    Public Datapath As String = ""
    Public WebSiteUrl As String = "" 'Used to compile links to include pages
    Public WebPageTitle As String = "" 'Prefix for page titles in toolbar

    'Default variables declared on every page by yGen
    Public cVars As New Collection

    ''' <summary>
    ''' Visual Basic Collections index from 1.
    ''' </summary>
    Public colEditing As New Collection
    Public colUnusedVars As New Collection

    'Syntax highlighting colours set on form Load, saved in app settings
    Public CSSColour As Color = Color.Salmon
    Public IncludeIfColour As Color = Color.Blue
    Public IncludeNotColour As Color = Color.Purple
    Public VarDecColour As Color = Color.Green
    Public VarUseColour As Color = Color.DarkGreen
    Public IncludeColour As Color = Color.DarkRed
    Public TagColour As Color = Color.Plum
    Public HtmlTagColour As Color = Color.SlateGray

End Module
