' Builds merged language files at load: each XML file in the mirror product's language folder
' yields a same-named file in the program's Lang folder. Each output keeps that file's XML
' declaration and root opening line, then appends entries picked by key lists from the three
' products' matching files through GetLangItems, then an extra translation fragment, then closes
' the root. The process ends once every file is written.
Imports System.Configuration
Imports System.IO
Imports Zenvitor.CommUtilities

Public Class frmLangMerge

	' The program's own Lang folder, with the key files and extra translations in its keys folder.
	Dim dir = Path.Combine(Application.StartupPath, "Lang")
	' The other products' language folders come from the .exe.config.
	Dim dir_converter = ConfigurationManager.AppSettings("LangMergeConverterDir")
	Dim dir_mirror = ConfigurationManager.AppSettings("LangMergeMirrorDir")
	Dim dir_capture = ConfigurationManager.AppSettings("LangMergeCaptureDir")

	Dim key_mirro = Path.Combine(dir, "keys", "mirror.txt")
	Dim key_converter = Path.Combine(dir, "keys", "converter.txt")
	Dim key_capture = Path.Combine(dir, "keys", "capture.txt")

	Dim additional_translate_dir = Path.Combine(dir, "keys")


	''' <summary>
	''' All the work happens here, after which the process is ended with End.
	''' </summary>
	Private Sub frmLangMerge_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Dim files = Directory.GetFiles(dir_mirror, "*.xml")

		For Each langfile In files
			Dim filename = Path.GetFileName(langfile)

			If (filename.ToLower() = "slovenian.xml") Then
				Continue For
			End If

			Dim sb As New Text.StringBuilder

			Dim content = File.ReadAllText(langfile)
			sb.AppendLine(Utils.RegexGet(content, "<\?xml.*", True))
			sb.AppendLine(Utils.RegexGet(content, "<Zenvitor.*", True))

			sb.AppendLine(GetLangItems("ApowerMirror", dir_mirror, filename, key_mirro))
			sb.AppendLine(GetLangItems("Video Converter Studio", dir_converter, filename, key_converter))
			sb.AppendLine(GetLangItems("Screen Capture", dir_capture, filename, key_capture))

			Dim translate_file = Path.Combine(additional_translate_dir, "translate-" & filename)
			If Not File.Exists(translate_file) Then
				translate_file = Path.Combine(additional_translate_dir, "translate.xml")
			End If

			sb.AppendLine(vbTab & File.ReadAllText(translate_file))

			sb.AppendLine("</Zenvitor>")

			Utils.WriteFile(Path.Combine(dir, filename), sb.ToString())
		Next

		End
	End Sub

	''' <summary>
	''' Each key line is either a bare key or old=new, and the matching line from the product's file
	''' is copied with its name attribute rewritten; an empty result throws and stops the merge.
	''' </summary>
	Private Function GetLangItems(app As String, dir As String, filename As String, keyfile As String) As String
		Dim sb As New Text.StringBuilder

		sb.AppendLine(vbCrLf & vbTab & String.Format("<!--  {0} ({1}) -->", app, Now.ToString))
		Dim filepath = Path.Combine(dir, filename)

		Dim keys = File.ReadAllLines(keyfile)

		Dim content = File.ReadAllText(filepath)
		For Each kv In keys
			kv = kv.Trim()
			If kv = "" Then Continue For
			Dim keyname = ""
			If kv.Contains("=") Then
				' For "menu_open = OpenMenu", kv becomes menu_open and the entry is renamed
				' OpenMenu.
				keyname = kv.Split("=")(1).Trim()
				kv = kv.Split("=")(0).Trim()
			End If

			Dim rgx = String.Format(".*name=""{0}"".*", kv.Trim())
			Dim item = Utils.RegexGet(content, rgx, True)

			Dim newkey = kv
			If Not String.IsNullOrEmpty(keyname) Then
				newkey = keyname
			ElseIf newkey.Contains("_") Then
				newkey = kv.Replace("_", " ")
				' Without an explicit name, underscores turn into PascalCase, so save_as_file
				' becomes Save As File and then SaveAsFile.
				newkey = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(newkey).Replace(" ", "").Trim()
			End If
			' Keys with no underscore still get a capital first letter, so open becomes Open.
			newkey = newkey.Substring(0, 1).ToUpper() & newkey.Substring(1)

			item = item.Replace(String.Format("name=""{0}""", kv), String.Format("name=""{0}""", newkey))

			' Only the first inline comment on the copied line is removed.
			Dim comment = Utils.RegexGet(item, "<!--.*?-->", True)
			If Not String.IsNullOrEmpty(comment) Then
				item = item.Replace(comment, "")
			End If

			If String.IsNullOrEmpty(item) Then
				Throw New Exception("empty")
			End If

			sb.AppendLine(vbTab & item.Trim())
		Next

		' Every "..." is stripped from the whole block, including inside translated text.
		Return sb.ToString().Replace("...", "")
	End Function

End Class
