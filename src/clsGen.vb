' Turns template files into web pages by expanding includes and variables, and keeps project
' settings and a list of global variables on disk. ParseTemplateFile clears the page variables,
' works out the output path and calls GenerateHTMLFile. GenerateHTMLFile fills $ tokens, collects
' [var ...] declarations, turns [includeif]/[includenot] into [include=...], then emits literal
' text with its variables expanded and recurses into each included file, all into one
' StringBuilder. Names are looked up first in the shared cVars, then in colGlobals, which is
' loaded from yGen_Globals.txt beside the project file, so a project load or save must come first.
' AddLinkTitles and AddImageAlt are separate passes that rewrite a finished HTML file in place.
Imports LibSpacejock.SJFile
Imports LibSpacejock
Imports LibSpacejock.Compat
Imports LibSpacejock.Compat.CompatStd
Imports LibSpacejockWin.Globals

Public Class clsGen
	''' <summary>
	''' Path of the globals file. SaveProject and LoadProject set it, ClearProject empties it, and
	''' LoadGlobals and SaveGlobals read it.
	''' </summary>
	Private GlobalsFilename As String = ""
	''' <summary>
	''' Global variables keyed by name. ReplaceVars uses these when a name is not among the page
	''' variables in cVars.
	''' </summary>
	Public colGlobals As New LibSpacejock.clsCollection(Of clsVar)
	'===========================================================================
	Public Sub SaveProject(ProjectFile As String)
		' Nothing is written until a project exists. The folders and the globals file all go
		' beside the project file.
		If cProject Is Nothing = False Then
			cFile.MkMissingDir(System.IO.Path.Combine(cFile.PathOnly(ProjectFile), "Templates"))
			cFile.MkMissingDir(System.IO.Path.Combine(cFile.PathOnly(ProjectFile), "Includes"))
			cFile.MkMissingDir(System.IO.Path.Combine(cFile.PathOnly(ProjectFile), "ContentCreator"))
			cProject.SaveSettings(ProjectFile)
			' Must be set before SaveGlobals, which writes to this path.
			GlobalsFilename = System.IO.Path.Combine(cFile.PathOnly(ProjectFile), "yGen_Globals.txt")
			SaveGlobals()
		End If
	End Sub
	'---------------------------------------------------------------------------
	Public Sub LoadProject(ProjectFile As String)
		If cProject Is Nothing Then cProject = New clsSettings
		cProject.LoadSettings(ProjectFile)
		' Must be set before LoadGlobals, which reads from this path through GlobalFileContent.
		GlobalsFilename = System.IO.Path.Combine(cFile.PathOnly(ProjectFile), "yGen_Globals.txt")
		LoadGlobals()
		ProjectLoaded = True
	End Sub
	'---------------------------------------------------------------------------
	Public Sub ClearProject()
		' Resets only the in-memory project state and leaves files on disk alone. Any exception is
		' logged, not raised.
		Try
			If cProject Is Nothing Then cProject = New clsSettings
			colGlobals.Clear()
			GlobalsFilename = ""
			cProject.DeleteAllSettings()
			Cache.ClearCache()
			ProjectLoaded = False
		Catch ex As Exception
			cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
		End Try
	End Sub
	'===========================================================================
	Public Sub AddLinkTitles(Filename As String)
		'<a href="product/product.htm">Product description<BR>second line</a>
		'converted to:
		'<a href="product/product.htm" title="Product description second line">Product description<BR>second line</a>
		Try
			Dim LinkTitle As String = ""
			Dim Content As String = ""
			cFile.LoadTextFile(Filename, Content, False)
			Dim I As Integer = 0
			Dim P1 As Integer = 0
			Dim P3 As Integer = 0
			Dim Pt As Integer
			Dim Changes As Boolean
			Do
				' The search resumes just after where the previous "</a>" was found. An inserted
				' title shifts that text right, so the resume point falls inside the same link
				' rather than past the next one.
				I = Instr(P3 + 1, Content, "<a href", CompareMethod.Text)
				If I > 0 Then
					P1 = Instr(I + 1, Content, ">", CompareMethod.Text)
					If P1 > 0 Then
						P3 = Instr(P1 + 1, Content, "</a>", CompareMethod.Text)
						' A title only counts if it falls before P1, the end of the opening tag. A
						' title later in the page does not stop this link from getting one.
						Pt = Instr(I, Content, " title=", CompareMethod.Text)  'if this link has a title, don't add one
						If Pt > 0 And Pt < P1 Then
							'do nothing
						Else
							If P3 > 0 Then
								LinkTitle = Mid(Content, P1 + 1, P3 - P1 - 1)
								' Links whose text holds an image get no title. Otherwise <BR>
								' becomes a space, the text is cleaned, and the result is placed
								' just before the ">" of the opening tag.
								If Instr(1, LinkTitle, "<img", CompareMethod.Text) = 0 Then
									LinkTitle = Replace(LinkTitle, "<BR>", " ", 1, -1, CompareMethod.Text)
									LinkTitle = cText.RemoveNonAlphaNumericF(LinkTitle, True)
									Content = Left(Content, P1 - 1) & " title='" & Trim(LinkTitle) & "'" & Mid(Content, P1)
									Changes = True
								End If
							End If
						End If
					End If
				End If
			Loop Until I = 0 Or P1 = 0 Or P3 = 0
			' The file is rewritten only if at least one title was added. The loop ends once no
			' further link, tag end or closing tag is found.
			If Changes Then cFile.WriteTextFile(Filename, Content, False)
		Catch ex As Exception
			cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
		End Try
	End Sub
	'===========================================================================
	Public Sub AddImageAlt(Filename As String)
		'<img src=5b-mad2-hg000641_11.JPG border=0 width="77" height="70" usemap="#hg_hover_9">
		'convert to..
		'<img alt='5b-mad2-hg000641_11.JPG' src=5b-mad2-hg000641_11.JPG border=0 width="77" height="70" usemap="#hg_hover_9">
		Try

			Dim Content As String = ""
			cFile.LoadTextFile(Filename, Content, False)
			Dim P1, P2, P3, P4 As Integer
			Dim Tag As String
			Dim imgFilename As String
			Dim Changes As Boolean
			Do
				' The search resumes one past the previous <img, and the alt text is inserted
				' after that point, so each tag is visited once.
				P1 = Instr(P1 + 1, Content, "<img", CompareMethod.Text)
				If P1 > 0 Then
					P3 = Instr(P1 + 1, Content, ">", CompareMethod.Text)
					P2 = Instr(P1, Content, " alt=", CompareMethod.Text)
					' A tag is skipped when it has no closing ">" or already has an alt before
					' that ">". A missing ">" also ends the loop.
					If P3 = 0 Or ((P2 > 0 And P2 < P3)) Then
						'do nothin'
					Else
						If P3 > 0 Then
							Tag = Mid(Content, P1, P3 - P1)
							' For <img src="a/b.jpg" border=0, "src" is at 6 and the space search
							' starts at 12, finding the space at 19. The slice from 9 is
							' ="a/b.jpg". Removing quotes, equals signs and spaces and turning /
							' into \ gives a\b.jpg, which is passed to cFile.FileOnly.
							P4 = Instr(1, Tag, "src", CompareMethod.Text)
							P2 = Instr(P4 + 6, Tag, " ", CompareMethod.Text)
							If P2 = 0 Then P2 = Len(Tag)
							Tag = Left(Tag, P2)
							Tag = Mid(Tag, P4 + 3)
							Tag = Replace(Tag, "'", "")
							Tag = Replace(Tag, "=", "")
							Tag = Replace(Tag, " ", "")
							Tag = Replace(Tag, Chr(34), "")
							Tag = Replace(Tag, "/", "\")
							imgFilename = cFile.FileOnly(Tag)
							' An empty result adds nothing and leaves the tag unchanged.
							If imgFilename <> "" Then
								' The alt text is inserted just before ">", or before the "/" of
								' "/>", and Mid from P3 keeps them.
								If Mid(Content, P3 - 1, 1) = "/" Then P3 = P3 - 1
								Content = Left(Content, P3 - 1) & " alt='" & imgFilename & "'" & Mid(Content, P3)
								Changes = True
							End If
						End If
					End If
				End If
			Loop Until P1 = 0 Or P3 = 0
			If Changes Then cFile.WriteTextFile(Filename, Content, False)
		Catch ex As Exception
			cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
		End Try
	End Sub
	'===========================================================================
	Public Function ExtractVarDeclarations(TemplateData As String) As String
		' Collects each [var name = value] declaration into cVars and colUnusedVars and returns
		' the text with every declaration removed, including its "]". Each pass searches from the
		' start, so removing the declaration is what moves the loop on.
		Dim p1, p2, p3 As Integer
		Dim VarDecl As String
		Dim v As clsVar
		' One generator serves the whole call, so several Random( declarations in one text draw
		' from the same sequence.
		Dim Rng As New Random()
		p1 = 1
		p2 = 1
		Do While (p1 > 0)
			p1 = Instr(1, TemplateData, "[var", CompareMethod.Text)
			If p1 <= 0 Then Exit Do
			p2 = Instr(p1, TemplateData, "]", CompareMethod.Text)
			If p2 <= 0 Then Exit Do
			' The slice keeps "[var" but not "]". For [var colour = red], the part after the first
			' space is "colour = red", with "=" at 8, which gives name colour and value red.
			VarDecl = Mid(TemplateData, p1, p2 - p1)

			' A declaration with no space or no "=" stores nothing but is still removed below.
			If Instr(VarDecl, " ", CompareMethod.Text) > 0 Then
				Dim NewValue As String = ""
				VarDecl = Mid(VarDecl, Instr(VarDecl, " ", CompareMethod.Text) + 1)
				p3 = Instr(VarDecl, "=", CompareMethod.Text)
				If p3 > 0 Then
					v = New clsVar
					v.Name = Left(VarDecl, p3 - 1).Trim()
					If p3 = VarDecl.Length Then
						v.Value = ""
					Else
						NewValue = VarDecl.Substring(p3).Trim()
						' Random(a, b) draws a whole number from a to b inclusive. For Random(1,
						' 6), Val reads 1 before the comma and 6 after it, and Next(1, 7) returns
						' 1 to 6. If parsing or Next throws, the error is logged and the value is
						' left as the new clsVar had it.
						If NewValue.StartsWith("Random(", StringComparison.InvariantCultureIgnoreCase) Then
							Try
								Dim v1 As Integer = CInt(Val(Mid(NewValue, Instr(NewValue, "(", CompareMethod.Text) + 1)))
								Dim v2 As Integer = CInt(Val(Mid(NewValue, Instr(NewValue, ",", CompareMethod.Text) + 1).Trim()))
								v.Value = CStr(Rng.Next(v1, v2 + 1))
							Catch ex As Exception
								cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
							End Try
						Else
							v.Value = NewValue
						End If
					End If
					' A later declaration of the same name replaces the earlier one. colUnusedVars
					' keeps the first clsVar added under a name until ReplaceVars removes it on
					' use.
					If cVars.Contains(v.Name) Then cVars.Remove(v.Name)
					cVars.Add(v, v.Name)
					If colUnusedVars.Contains(v.Name) = False Then colUnusedVars.Add(v, v.Name)
				End If
			End If

			' p2 is the 1-based position of "]", so Substring(p2) starts just after it. The three
			' cases cut a declaration at the start, at the end or in the middle.
			If p1 = 1 Then
				TemplateData = TemplateData.Substring(p2)
			ElseIf p2 = Len(TemplateData) Then
				TemplateData = TemplateData.Substring(0, p1 - 1)
			Else
				TemplateData = cText.JoinStrings(TemplateData.Substring(0, p1 - 1), TemplateData.Substring(p2))
			End If
		Loop
		Return TemplateData
	End Function
	'===========================================================================
	Public Function ReplaceyGenVars(TemplateData As String, WebpageFilename As String, InputFilename As String) As String
		' Nothing is replaced when the text has no "$". The tokens use the shared WebSiteUrl and
		' WebPageTitle, so callers must set those first.
		If Instr(TemplateData, "$", CompareMethod.Text) > 0 Then
			TemplateData = Replace(TemplateData, "$GENERATOR", "yGen " & Compat.App.Version())
			TemplateData = Replace(TemplateData, "$AUTHOR", "yGen User")
			' The creation stamp comes from the input file's modified date and the change stamp
			' from the current time, both as date;time with four trailing zeros.
			TemplateData = Replace(TemplateData, "$FILECREATE", Format(cFile.FileModifiedDate(InputFilename), "yyyyMMdd") & ";" & Format(cFile.FileModifiedDate(InputFilename), "HHmm0000"))
			TemplateData = Replace(TemplateData, "$FILECHANGE", Format(Now, "yyyyMMdd") & ";" & Format(Now, "HHmm0000"))
			TemplateData = Replace(TemplateData, "$MM", Format(Now, "MM"))
			TemplateData = Replace(TemplateData, "$DD", Format(Now, "dd"))
			TemplateData = Replace(TemplateData, "$YYYY", Format(Now, "yyyy"))
			TemplateData = Replace(TemplateData, "$SHORTDATE", Format(Now, "d/MMM/yyyy"))
			TemplateData = Replace(TemplateData, "$LONGDATE", Format(Now, "MMMM d, yyyy"))
			TemplateData = Replace(TemplateData, "$BASEURL", WebSiteUrl)
			TemplateData = Replace(TemplateData, "$PAGEURL", cFile.FileOnly(WebpageFilename))
			TemplateData = Replace(TemplateData, "$FULLURL", cFile.AddForwardSlashIfMissing(WebSiteUrl) & cFile.FileOnly(WebpageFilename))
			TemplateData = Replace(TemplateData, "$PAGETITLE", WebPageTitle)
			Dim strEncoded As String
			' The title encoding turns spaces into %2B and escapes only = and &.
			strEncoded = Replace(WebPageTitle, " ", "%2B")
			strEncoded = Replace(strEncoded, "=", "%3D")
			strEncoded = Replace(strEncoded, "&", "%26")
			TemplateData = Replace(TemplateData, "$ENCODEDTITLE", strEncoded)
			strEncoded = cFile.AddForwardSlashIfMissing(WebSiteUrl) & cFile.FileOnly(WebpageFilename)
			strEncoded = Replace(strEncoded, " ", "%20")
			strEncoded = Replace(strEncoded, ":", "%3A")
			strEncoded = Replace(strEncoded, "/", "%2F")
			strEncoded = Replace(strEncoded, "=", "%3D")
			strEncoded = Replace(strEncoded, "+", "%2B")
			strEncoded = Replace(strEncoded, "&", "%26")
			TemplateData = Replace(TemplateData, "$ENCODEDURL", strEncoded)
		End If
		Return TemplateData
	End Function
	'===========================================================================
	Public Function ReplaceIncludeFilenameVars(IncludeFilename As String) As String

		Dim p1, p2 As Integer
		' Only the first <name> marker is handled, and only from cVars, not the globals.
		' header_<lang>.inc becomes header_en.inc when lang has value en, or header_.inc when lang
		' is not declared. A name without both < and > is returned unchanged.
		ReplaceIncludeFilenameVars = IncludeFilename
		p1 = Instr(IncludeFilename, "<", CompareMethod.Text)
		p2 = Instr(IncludeFilename, ">", CompareMethod.Text)
		If p1 > 0 And p2 > 0 Then
			Dim strVarName As String = IncludeFilename.Substring(p1, p2 - (p1 + 1))
			If cVars.Contains(strVarName) Then
				Dim v As clsVar
				v = CType(cVars.Item(strVarName), clsVar)
				ReplaceIncludeFilenameVars = Replace(IncludeFilename, "<" & strVarName & ">", v.Value)
			Else
				ReplaceIncludeFilenameVars = Replace(IncludeFilename, "<" & strVarName & ">", "")
			End If
		End If
	End Function
	'===========================================================================
	Public Sub GenerateHTMLFile(InputFilename As String, SB As System.Text.StringBuilder, WebpageFilename As String, SuppressWarnings As Boolean)
		' Appends the expanded content of InputFilename to SB and recurses into each included file
		' with the same SB, so output follows document order. Errors inside are logged, not
		' raised.
		Try
			Dim IncludeFilename As String
			Dim mainPath As String = cPaths.GetIncludePath()
			Dim TempFilename As String
			Dim InputFileContent As String
			' Any file with <TITLE> sets the title. An included file with its own title therefore
			' replaces the page title used by later $PAGETITLE and $ENCODEDTITLE.
			InputFileContent = Cache.ReadFileOrCache(InputFilename)
			If Instr(1, InputFileContent, "<TITLE>", CompareMethod.Text) > 0 Then
				WebPageTitle = cXML.ExtractBetweenTags(InputFileContent, "<title>", "</title>") 'Extract the WebPageTitle from the input file
			End If
			' The order matters. [var ...] declarations go into cVars before any includeif or
			' includenot test, so this file's own declarations count, as do those of files
			' processed earlier on this page.
			InputFileContent = ReplaceyGenVars(InputFileContent, WebpageFilename, InputFilename)
			InputFileContent = cHtml.StripBetweenTagsF(InputFileContent, "[Tags", "]")
			InputFileContent = ExtractVarDeclarations(InputFileContent)
			Try

				' Each [includeif name, a.inc, b.inc] becomes [include=a.inc] when name is
				' declared, whatever its value. Otherwise it becomes [include=b.inc], or vanishes
				' when there is no second file. All copies of the same declaration are replaced at
				' once.
				Dim p As Integer = Instr(InputFileContent, "[includeif", CompareMethod.Text)
				Dim varname, SecondInc, Decl, FirstInc As String
				varname = ""
				SecondInc = ""
				Decl = ""
				FirstInc = ""
				Do Until p = 0
					Decl = Mid(InputFileContent, p, Instr(p, InputFileContent, "]", CompareMethod.Text) - p + 1)
					ExtractIncludeIf(Decl, varname, FirstInc, SecondInc)
					If cVars.Contains(varname) Then
						InputFileContent = Replace(InputFileContent, Decl, "[include=" & FirstInc & "]", 1, -1, CompareMethod.Text)
					Else
						If SecondInc <> "" Then
							InputFileContent = Replace(InputFileContent, Decl, "[include=" & SecondInc & "]", 1, -1, CompareMethod.Text)
						Else
							InputFileContent = Replace(InputFileContent, Decl, "", 1, -1, CompareMethod.Text)
						End If
					End If
					' Keeps the content a string, so the next Instr and Mid can work on it.
					If InputFileContent = Nothing Then InputFileContent = ""
					p = Instr(InputFileContent, "[includeif", CompareMethod.Text)
				Loop
			Catch ex As Exception
				cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
			End Try
			' Any declaration the loop could not resolve, such as one without "]" that made Mid
			' throw, is stripped out.
			If Instr(InputFileContent, "[includeif", CompareMethod.Text) > 0 Then
				InputFileContent = cHtml.StripBetweenTagsF(InputFileContent, "[includeif", "]")
			End If
			Try

				' Works like includeif with the test reversed: the first file is used when the
				' name is not declared.
				Dim p As Integer = Instr(InputFileContent, "[includenot", CompareMethod.Text)
				Dim varname, SecondInc, Decl, FirstInc As String
				varname = ""
				SecondInc = ""
				Decl = ""
				FirstInc = ""
				Do Until p = 0
					Decl = Mid(InputFileContent, p, Instr(p, InputFileContent, "]", CompareMethod.Text) - p + 1)
					ExtractIncludeIf(Decl, varname, FirstInc, SecondInc)
					If cVars.Contains(varname) Then
						If SecondInc <> "" Then
							InputFileContent = Replace(InputFileContent, Decl, "[include=" & SecondInc & "]", 1, -1, CompareMethod.Text)
						Else
							InputFileContent = Replace(InputFileContent, Decl, "", 1, -1, CompareMethod.Text)
						End If
					Else
						InputFileContent = Replace(InputFileContent, Decl, "[include=" & FirstInc & "]", 1, -1, CompareMethod.Text)
					End If
					If InputFileContent = Nothing Then InputFileContent = ""
					p = Instr(InputFileContent, "[includenot", CompareMethod.Text)
				Loop
			Catch ex As Exception
				cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
			End Try
			If Instr(InputFileContent, "[includenot", CompareMethod.Text) > 0 Then
				InputFileContent = cHtml.StripBetweenTagsF(InputFileContent, "[includenot", "]")
			End If
			' Splits the content into literal text and [include=...] directives. p2 sits on the
			' character before the previous "]", so later text starts at p2 + 2. For
			' A[include=h.inc]B, A is emitted, p1 becomes 11 and p2 15 to give h.inc, and then B
			' is read from 17.
			Dim p1, p2 As Integer
			p1 = 1
			p2 = 1
			Do While (p1 > 0)
				p1 = Instr(p2, InputFileContent, "[include=", CompareMethod.Text)
				If p1 > 0 Then
					If p2 = 1 Then
						TempFilename = Mid(InputFileContent, p2, p1 - p2)
					Else
						TempFilename = Mid(InputFileContent, p2 + 2, p1 - p2 - 2)
					End If
					p1 = Instr(p1, InputFileContent, "=", CompareMethod.Text) + 1
					p2 = Instr(p1, InputFileContent, "]", CompareMethod.Text) - 1
				Else
					If p2 = 1 Then
						TempFilename = InputFileContent
					Else
						TempFilename = Mid(InputFileContent, p2 + 2)
					End If
				End If
				' [name] uses in literal text are expanded first, then {name} uses.
				TempFilename = ReplaceVars(TempFilename, "[", "]")
				TempFilename = ReplaceVars(TempFilename, "{", "}")
				If TempFilename <> "" Then SB.Append(TempFilename)
				If p1 > 0 And p2 > 0 Then
					IncludeFilename = Mid(InputFileContent, p1, p2 - p1 + 1)
					IncludeFilename = Trim(IncludeFilename)
					IncludeFilename = ReplaceIncludeFilenameVars(IncludeFilename)
					' A name containing ":" is used as a full path. Any other name is joined to
					' the include folder.
					If Instr(IncludeFilename, ":", CompareMethod.Text) > 0 Then
						TempFilename = IncludeFilename
					Else
						TempFilename = System.IO.Path.Combine(mainPath, IncludeFilename)
					End If
					If cFile.FileExists(TempFilename) Then
						' Retry runs the include again and Ignore skips it. Abort leaves this file
						' without emitting the rest of its content.
						Do
							Try
								GenerateHTMLFile(TempFilename, SB, WebpageFilename, SuppressWarnings)
								Exit Do
							Catch ex As Exception
								Dim er As MsgBoxResult = MsgBox(ex.Message, MsgBoxStyle.AbortRetryIgnore)
								If er = MsgBoxResult.Retry Then Continue Do
								If er = MsgBoxResult.Ignore Then Exit Do
								Exit Sub
							End Try
						Loop
					Else
						' A missing include is logged and reported unless warnings are suppressed.
						' It is then created empty so it exists next time.
						cLog.AddAction(TempFilename & " not found in " & InputFilename)
						If SuppressWarnings = False Then MsgBox(cFile.FileOnly(TempFilename) & " not found in " & cFile.FileOnly(InputFilename))
						cFile.WriteTextFile(TempFilename, "", False)
					End If
				End If
			Loop
		Catch ex As Exception
			cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
		End Try
	End Sub
	'===========================================================================
	Private Function ReplaceVars(strText As String, OpenBracket As String, CloseBracket As String) As String
		' Expands each bracketed name found in cVars, or else in colGlobals, and removes each
		' expanded name from colUnusedVars. Unknown uses are left in place, and the scan skips
		' past them.
		Dim p1, p2 As Integer
		Dim Varname As String
		If strText = "" Then
			ReplaceVars = ""
		Else
			p1 = Instr(strText, OpenBracket, CompareMethod.Text)
			p2 = Instr(strText, CloseBracket, CompareMethod.Text)
			Do Until p1 <= 0 Or p2 <= p1
				Varname = Mid(strText, p1, p2 - p1).Trim
				Varname = Varname.Trim(CChar(OpenBracket), CChar(CloseBracket))
				' The use is replaced as written, so "[name ]" is replaced as well as "[name]".
				Dim VarUse As String = Mid(strText, p1, p2 - p1 + 1)

				If cVars.Contains(Varname) Then
					Dim VarValue As String = CStr(cVars(Varname).value)
					' Inside a page variable's value, only the first {name} pair is expanded, one
					' level deep, and only from cVars.
					If VarValue.Contains("{") And VarValue.Contains("}") Then
						Dim vvar As String
						Dim p3, p4 As Integer
						p3 = Instr(VarValue, "{", CompareMethod.Text)
						p4 = Instr(VarValue, "}", CompareMethod.Text)
						If p3 < p4 Then
							vvar = Mid(VarValue, p3 + 1, p4 - p3 - 1)
							If cVars.Contains(vvar) Then
								VarValue = VarValue.Replace("{" & vvar & "}", CStr(cVars(vvar).value))
							End If
						End If
					End If

					' Every copy of the same use is replaced. The scan restarts at p1, so brackets
					' inside the inserted value are expanded too.
					strText = Replace(strText, VarUse, VarValue)
					p1 = Instr(p1, strText, OpenBracket, CompareMethod.Text)
					If colUnusedVars.Contains(Varname) Then colUnusedVars.Remove(Varname)

				ElseIf colGlobals.Contains(Varname) Then
					strText = Replace(strText, VarUse, colGlobals(Varname).Value)
					p1 = Instr(p1, strText, OpenBracket, CompareMethod.Text)
					If colUnusedVars.Contains(Varname) Then colUnusedVars.Remove(Varname)
				Else
					p1 = Instr(p2, strText, OpenBracket, CompareMethod.Text)
				End If
				' The loop ends when no opener remains or the next closer does not come after it.
				If p1 > 0 Then p2 = Instr(p1, strText, CloseBracket, CompareMethod.Text)
			Loop
			ReplaceVars = strText
		End If
	End Function
	'===========================================================================
	Public Sub ParseTemplateFile(TemplateFilename As String, SuppressWarnings As Boolean)
		Dim SB As New System.Text.StringBuilder
		Dim NewFilename As String
		Dim tmp As String
		' Page variables start empty for each template. colGlobals and colUnusedVars are not
		' cleared here.
		cVars.Clear()
		Try
			WebSiteUrl = cProject.sGet("WEBSITEURL", "")
			NewFilename = cGen.BuildWebFilename(cFile.FileOnly(TemplateFilename))
			cFile.MkMissingDir(cFile.PathOnly(NewFilename))
			cFile.EraseFile(NewFilename)
			GenerateHTMLFile(TemplateFilename, SB, NewFilename, SuppressWarnings)
			tmp = SB.ToString()
			' Escaped brackets are turned back into plain ones only after every include and
			' variable has been expanded.
			tmp = Replace(tmp, "\{", "{")
			tmp = Replace(tmp, "\}", "}")
			tmp = Replace(tmp, "\[", "[")
			tmp = Replace(tmp, "\]", "]")
			tmp = cText.EatJunkFromBothEnds(tmp)
			tmp = cText.RemoveDblLF(tmp)
			' <br> in any letter case becomes <br />.
			tmp = Replace(tmp, "<br>", "<br />", 1, -1, CompareMethod.Text)
			cFile.WriteTextFile(NewFilename, tmp, False)
		Catch ex As Exception
			cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
		End Try
	End Sub
	'===========================================================================
	Public Function BuildWebFilename(TemplateFilename As String) As String
		' Output goes to the project folder, using the template's base name and
		' CompiledExtension's extension, so about.tpl becomes about.html with default settings. A
		' name containing ":" is refused with a message and gives an empty result.
		BuildWebFilename = ""
		Try
			Dim NewExt As String
			NewExt = cGen.CompiledExtension(TemplateFilename)
			If TemplateFilename.Contains(":") Then
				MsgBox("Fatal error - template file is NOT a relative path: " & TemplateFilename)
				Exit Function
			End If
			BuildWebFilename = System.IO.Path.Combine(cPaths.ProjectPath(), cFile.FileWithoutExt(TemplateFilename) & NewExt)

		Catch ex As Exception
			cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
		End Try
	End Function
	'===========================================================================
	Public Function CompiledExtension(Filename As String) As String
		' A per-template setting, Ext_ plus the base name, overrides the project's Extension
		' setting, which defaults to .html. For about.tpl the key is Ext_about.
		CompiledExtension = ""
		Dim Ext As String = cProject.sGet("Extension", ".html")
		Filename = cFile.FileOnly(Filename)
		Filename = cFile.FileWithoutExt(Filename)
		CompiledExtension = cProject.sGet("Ext_" & Filename, Ext)
	End Function
	'===========================================================================
	Public Function CompiledFilename(TemplateFilename As String) As String
		CompiledFilename = cGen.BuildWebFilename(TemplateFilename)
	End Function
	'===========================================================================
	Public Sub ExtractIncludeIf(Decl As String, ByRef Varname As String, ByRef FirstInc As String, ByRef SecondInc As String)
		' For [includeif lang, a.inc, b.inc], the first space is at 11 and the first comma at 16,
		' giving lang, which is not trimmed. The first file ends at the comma after its first dot
		' (23), giving a.inc, or runs to "]" if there is no such comma. The second file runs from
		' after ".inc," to the end of the next ".inc", so the first name must end in .inc just
		' before its comma.
		Dim p1, p2 As Integer
		p1 = Instr(Decl, " ", CompareMethod.Text)
		Varname = Mid(Decl, p1 + 1, Instr(Decl, ",", CompareMethod.Text) - p1 - 1)
		p1 = Instr(Decl, ",", CompareMethod.Text) + 1
		p2 = Instr(Instr(p1, Decl, ".", CompareMethod.Text) + 1, Decl, ",", CompareMethod.Text)
		If p2 = 0 Then p2 = Len(Decl)
		FirstInc = Mid(Decl, p1, p2 - p1).Trim
		If p2 <> Len(Decl) Then
			p1 = Instr(Decl, ".inc,", CompareMethod.Text) + 5
			p2 = Instr(p1, Decl, ".inc", CompareMethod.Text) + 4 'add ".inc" to name
			SecondInc = Mid(Decl, p1, p2 - p1).Trim
		Else
			SecondInc = ""
		End If
	End Sub
	'===========================================================================
	Public Sub LoadGlobals()
		StringToGlobals(GlobalFileContent())
	End Sub
	'---------------------------------------------------------------------------
	Public Sub StringToGlobals(GlobalsText As String)
		' Replaces all globals. Each line is split at its first comma, so values may contain
		' commas. Name and value are trimmed, and a repeated name keeps its last value.
		colGlobals.Clear()
		Dim v As clsVar
		' Lines end in LF, with or without a CR before it. Lines without a comma are skipped.
		Dim GlobalLines() As String = GlobalsText.Split({vbCrLf, vbLf}, StringSplitOptions.None)
		For Each Line As String In GlobalLines
			If Line.Trim <> "" And (Line.Contains(",")) Then
				Dim NameAndValue() As String = Split(Line, ",", 2)
				v = New clsVar
				v.Name = NameAndValue(0).Trim
				Try
					v.Value = NameAndValue(1).Trim
				Catch ex As Exception
					v.Value = ""
				End Try
				If colGlobals.Contains(v.Name) Then colGlobals.Remove(v.Name)
				colGlobals.Add(v, v.Name)
			End If
		Next
	End Sub
	'===========================================================================
	Public Sub SaveGlobals()
		' Writes to whatever GlobalsFilename holds, which SaveProject sets just before calling
		' this.
		cFile.WriteTextFile(GlobalsFilename, GlobalsToString(), False)
	End Sub
	'---------------------------------------------------------------------------
	Private Function GlobalFileContent() As String
		Dim tmp As String = ""
		cFile.ReadTextAuto(GlobalsFilename, tmp, True)
		Return tmp
	End Function
	'---------------------------------------------------------------------------
	Public Function GlobalsToString() As String
		' Writes "name, value" lines that StringToGlobals reads back. Leading and trailing spaces
		' of a value are lost in the round trip.
		Dim sb As New System.Text.StringBuilder
		For Each v As clsVar In colGlobals
			sb.AppendLine(v.Name & ", " & v.Value)
		Next
		Return sb.ToString
	End Function
	'===========================================================================
End Class
