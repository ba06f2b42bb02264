''' <summary>
''' Holds one post-processor definition: a set of text templates plus a metric flag and a rounding
''' count, read from and written to "&lt;name&gt;.pos" under PostFolder &amp; "\post\". In that file
''' each value sits between two identical bracketed tags, as in "[rapid]", the value, then "[rapid]"
''' again. SavePostData writes the tags and LoadPostData finds each block by tag name and strips the
''' tags, so the two must use the same tag spellings. The default Metric property calls LoadPostData
''' on every read, so reading it replaces every loaded field of this instance before it returns a
''' unit conversion factor. Machine settings such as home and safe heights are read from the
''' "ToolPath" settings section on each access, and the emitted-line counter is kept on
''' frmMain.frmToolPathPane, not in this object.
''' </summary>
Public Class clsPost
	' clsPost Properties
	Public Sub AddLineCount(Optional ByVal count As Integer = 0)
		' A count of 0, which is also the default when no count is passed, adds one line, so
		' AddLineCount() and AddLineCount(0) both add 1. Any other value is added as given, so
		' AddLineCount(3) adds 3 and a negative count lowers the total.
		If count = 0 Then
			frmMain.frmToolPathPane._LineCount += 1
		Else
			frmMain.frmToolPathPane._LineCount += count
		End If
	End Sub

	''' <summary>
	''' Read-only view of the counter that AddLineCount advances, returned as text; it is held on
	''' the form, so resetting it is done there and not here.
	''' </summary>
	Public ReadOnly Property LineCount As String
		Get
			Return frmMain.frmToolPathPane._LineCount
		End Get
	End Property

	''' <summary>
	''' Like the other setting-backed properties, this reads the "ToolPath" section again on every
	''' access, so an edited setting shows without reloading the post. The result comes back as text
	''' and callers must convert it before doing arithmetic.
	''' </summary>
	Public ReadOnly Property homeX As String
		Get
			Return XMLReadSetting("ToolPath", "homeX", "0.0", "")
		End Get
	End Property

	Public ReadOnly Property homeY As String
		Get
			Return XMLReadSetting("ToolPath", "homeY", "0.0", "")
		End Get
	End Property

	Public ReadOnly Property homeZ As String
		Get
			Return XMLReadSetting("ToolPath", "homeZ", "1.5", "")
		End Get
	End Property

	Public ReadOnly Property SafeZ As String
		Get
			Return XMLReadSetting("ToolPath", "safeZ", ".26", "")
		End Get
	End Property

	Public ReadOnly Property ZTable As String
		Get
			' The property name and the settings key differ; this reads the key "Zero_Z".
			Return XMLReadSetting("ToolPath", "Zero_Z", "True", "")
		End Get
	End Property

	Public ReadOnly Property ZisPositve As String
		Get
			' Unlike its neighbours, this passes the integer 0 rather than a string as the third
			' argument.
			Return XMLReadSetting("ToolPath", "PositivePlunge", 0, "")
		End Get
	End Property


	Public Property FileNameOnly As String
		Get
			' Strips the directory and extension and then removes every "_ToolPaths", so a stored
			' "C:\jobs\Part1_ToolPaths.nc" reads back as "Part1". FileName must be set first: with
			' no stored name, Replace is called on Nothing.
			Return IO.Path.GetFileNameWithoutExtension(_FileName).Replace("_ToolPaths", "")
		End Get
		Set(ByVal value As String)
			' Writes the same field as FileName and stores the value unchanged, so setting
			' "Part1_ToolPaths.nc" and reading it back gives "Part1", not the value that was set.
			_FileName = value
		End Set
	End Property

	Public Property FileName As String
		Get
			Return _FileName
		End Get
		Set(value As String)
			_FileName = value
		End Set
	End Property
	Private _FileName As String
	Public Property DirectoryName As String
		Get
			Return _DirectoryName
		End Get
		Set(value As String)
			_DirectoryName = value
		End Set
	End Property
	Private _DirectoryName As String

	' clsPost Functions
	Default Public Property Metric(ByVal post) As Double
		Get
			' The factor starts at 1.0, and that value is kept when neither the user setting nor
			' the post is metric.
			Dim convertion As Double = 1.0
			' The setting text is converted implicitly to Boolean, so "0" gives False, any other
			' number gives True, and "True" or "False" are read as written.
			Dim usermetric As Boolean = XMLReadSetting("ToolPath", "Metric", "0", "")
			' This loads the post named by the index argument and overwrites every loaded field of
			' this instance. If the file is missing, LoadPostData only shows a message, so
			' _isMetric keeps whatever value it had before.
			Call LoadPostData(post)
			If usermetric And _isMetric Then convertion = 1.0
			' If the user works in inches and the post is metric, the factor is 25.4, so 2 inches
			' × 25.4 = 50.8 mm. If the user is metric and the post is in inches, the factor is
			' 1/25.4 ≈ 0.03937, so 50.8 mm gives 2 inches.
			If Not usermetric And _isMetric Then convertion = 25.4
			If usermetric And Not _isMetric Then convertion = 0.03937007874015748
			Return convertion
		End Get
		Set(ByVal value As Double)
			' The index argument is ignored. The value passes through CDbl and is then stored in a
			' Boolean, so any nonzero value (for example Metric("x") = 25.4) marks the post as
			' metric and 0 marks it as not metric.
			_isMetric = CDbl(value)
		End Set
	End Property

	Public Sub SavePostData(ByVal PostFile As String)
		' Data starts as Nothing; VB string concatenation treats Nothing as empty, so the first +=
		' works. Each block is written as the tag, the value, the tag again and a blank line.
		' Block order does not matter to LoadPostData, which searches by tag name.
		Dim Data As String
		Data += "[fileExtension]" & vbNewLine
		Data += _FileExtinsion & vbNewLine
		Data += "[fileExtension]" & vbNewLine & vbNewLine
		Data += "[BeginComment]" & vbNewLine
		Data += _BeginningCommet & vbNewLine
		Data += "[BeginComment]" & vbNewLine & vbNewLine
		Data += "[EndComment]" & vbNewLine
		Data += _EndingComment & vbNewLine
		Data += "[EndComment]" & vbNewLine & vbNewLine
		Data += "[cutting]" & vbNewLine
		Data += _CuttingCommad & vbNewLine
		Data += "[cutting]" & vbNewLine & vbNewLine
		Data += "[rapid]" & vbNewLine
		Data += _RapidCommand & vbNewLine
		Data += "[rapid]" & vbNewLine & vbNewLine

		Data += "[cutcircle]" & vbNewLine
		Data += _CircleCommand & vbNewLine
		Data += "[cutcircle]" & vbNewLine & vbNewLine

		Data += "[cutcloclkcircle]" & vbNewLine
		Data += _CircleCommandCW & vbNewLine
		Data += "[cutcloclkcircle]" & vbNewLine & vbNewLine

		Data += "[ToolChange]" & vbNewLine
		Data += _ToolChange & vbNewLine
		Data += "[ToolChange]" & vbNewLine & vbNewLine

		Data += "[BeginningCommands]" & vbNewLine
		Data += _BeginningCommands & vbNewLine
		Data += "[BeginningCommands]" & vbNewLine & vbNewLine
		Data += "[EndingCommands]" & vbNewLine
		Data += _EndingCommands & vbNewLine
		Data += "[EndingCommands]" & vbNewLine & vbNewLine
		Data += "[BeginningLayer]" & vbNewLine
		Data += _BeginningNewLayer & vbNewLine
		Data += "[BeginningLayer]" & vbNewLine & vbNewLine
		Data += "[EndingLayer]" & vbNewLine
		Data += _EndingNewLayer & vbNewLine
		Data += "[EndingLayer]" & vbNewLine & vbNewLine
		Data += "[MoveBeforePlunge]" & vbNewLine
		Data += _MoveBeforePlunge & vbNewLine
		Data += "[MoveBeforePlunge]" & vbNewLine & vbNewLine
		Data += "[MoveAfterCut]" & vbNewLine
		Data += _MoveAfterCut & vbNewLine
		Data += "[MoveAfterCut]" & vbNewLine & vbNewLine
		Data += "[IsMetric]" & vbNewLine
		' The Boolean is written as "True" or "False", which is the form CBool reads back in
		' LoadPostData.
		Data += _isMetric & vbNewLine
		Data += "[IsMetric]" & vbNewLine & vbNewLine
		Data += "[roundto]" & vbNewLine
		' RoundTo is written as plain digits so that CInt in LoadPostData can parse it.
		Data += _RoundTo & vbNewLine
		Data += "[roundto]" & vbNewLine & vbNewLine
		Data += "[DrillBank]" & vbNewLine
		Data += _DrillFile & vbNewLine
		Data += "[DrillBank]" & vbNewLine & vbNewLine
		Data += "[Script]" & vbNewLine
		' Values may span several lines, because the loader's pattern lets '.' match newlines. A
		' value that itself contains its own tag text, such as "[Script]", would end the block
		' early on the next load, since the match stops at the first closing tag.
		Data += _Script & vbNewLine
		Data += "[Script]" & vbNewLine & vbNewLine
		Data += "[Changed]" & vbNewLine
		Data += _ChangeDate & vbNewLine
		Data += "[Changed]" & vbNewLine & vbNewLine

		Data += "[MoveBlock]" & vbNewLine
		' The AfterMoveBlock value is stored under the tag "MoveBlock"; the load side uses the
		' same tag.
		Data += _MoveafterMoveBlock & vbNewLine
		Data += "[MoveBlock]" & vbNewLine & vbNewLine

		Data += "[BeginMoveBlock]" & vbNewLine
		Data += _BeginMoveBlock & vbNewLine
		Data += "[BeginMoveBlock]" & vbNewLine & vbNewLine
		Data += "[labelTemplate]" & vbNewLine
		Data += _labelTemplate & vbNewLine
		Data += "[labelTemplate]" & vbNewLine & vbNewLine
		' The path is built the same way LoadPostData builds it, so a post saved under a name
		' loads back with exactly that name.
		Dim PostFileName As String = PostFolder & "\post\" & PostFile & ".pos"
		Try
			' WriteAllText replaces any existing file of that name completely; blocks that were in
			' the old file but are not written here are lost.
			Call System.IO.File.WriteAllText(PostFileName, Data)
		Catch ex As Exception
			' The error is only shown to the user and not rethrown, so the caller cannot tell that
			' the save failed.
			MessageBox.Show(ex.Message)
		End Try
	End Sub

	Public Sub LoadPostData(ByVal PostFile As String)
		' A missing file shows a message and returns without changing any field, so the instance
		' keeps the values from its previous load or its defaults.
		If Not System.IO.File.Exists(PostFolder & "\post\" & PostFile & ".pos") Then
			MessageBox.Show("The " & PostFile & " post was not found in the post folder.  Please cancle the save and correct the post.")
			Exit Sub
		End If
		Dim Data As String = System.IO.File.ReadAllText(PostFolder & "\post\" & PostFile & ".pos")
		Dim regex
		Dim blockname As String, datax
		Dim metricdata As String, testdata As String
		blockname = "roundto"
		' The lazy ".*?" with Singleline runs from the first "[roundto]" to the next "[roundto]"
		' across line breaks. The tag names go into the pattern unescaped, which works here
		' because they are plain letters.
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		' If the block is absent, the failed Match returns an empty Value rather than Nothing, so
		' the Replace calls below still run.
		datax = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		' The tags are removed together with their adjacent line break, in both CRLF and bare LF
		' forms, so files with either line ending load. For example, "[roundto]" CRLF "6" CRLF
		' "[roundto]" becomes "6".
		datax = datax.Replace(blockname & vbCrLf, "")
		datax = datax.Replace(vbCrLf & blockname, "")
		datax = datax.Replace(blockname & vbLf, "")
		datax = datax.Replace(vbLf & blockname, "")
		' roundto is parsed first, and CInt throws on empty or non-numeric text. Nothing here
		' catches that, so a missing or bad roundto block aborts the load before any other field
		' changes.
		_RoundTo = CInt(datax)

		blockname = "fileExtension"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		' Each text block follows the same match-and-strip steps; a missing block leaves the field
		' as an empty string, not Nothing. Replace removes every occurrence, so a value that
		' contains its own tag followed by a line break loses that text as well.
		_FileExtinsion = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_FileExtinsion = _FileExtinsion.Replace(blockname & vbCrLf, "")
		_FileExtinsion = _FileExtinsion.Replace(vbCrLf & blockname, "")
		_FileExtinsion = _FileExtinsion.Replace(blockname & vbLf, "")
		_FileExtinsion = _FileExtinsion.Replace(vbLf & blockname, "")

		blockname = "BeginComment"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_BeginningCommet = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_BeginningCommet = _BeginningCommet.Replace(blockname & vbCrLf, "")
		_BeginningCommet = _BeginningCommet.Replace(vbCrLf & blockname, "")
		_BeginningCommet = _BeginningCommet.Replace(blockname & vbLf, "")
		_BeginningCommet = _BeginningCommet.Replace(vbLf & blockname, "")


		blockname = "EndComment"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_EndingComment = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_EndingComment = _EndingComment.Replace(blockname & vbCrLf, "")
		_EndingComment = _EndingComment.Replace(vbCrLf & blockname, "")
		_EndingComment = _EndingComment.Replace(blockname & vbLf, "")
		_EndingComment = _EndingComment.Replace(vbLf & blockname, "")


		blockname = "cutting"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_CuttingCommad = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_CuttingCommad = _CuttingCommad.Replace(blockname & vbCrLf, "")
		_CuttingCommad = _CuttingCommad.Replace(vbCrLf & blockname, "")
		_CuttingCommad = _CuttingCommad.Replace(blockname & vbLf, "")
		_CuttingCommad = _CuttingCommad.Replace(vbLf & blockname, "")


		blockname = "rapid"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_RapidCommand = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_RapidCommand = _RapidCommand.Replace(blockname & vbCrLf, "")
		_RapidCommand = _RapidCommand.Replace(vbCrLf & blockname, "")
		_RapidCommand = _RapidCommand.Replace(blockname & vbLf, "")
		_RapidCommand = _RapidCommand.Replace(vbLf & blockname, "")


		blockname = "cutcircle"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_CircleCommand = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_CircleCommand = _CircleCommand.Replace(blockname & vbCrLf, "")
		_CircleCommand = _CircleCommand.Replace(vbCrLf & blockname, "")
		_CircleCommand = _CircleCommand.Replace(blockname & vbLf, "")
		_CircleCommand = _CircleCommand.Replace(vbLf & blockname, "")


		blockname = "cutcloclkcircle"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_CircleCommandCW = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_CircleCommandCW = _CircleCommandCW.Replace(blockname & vbCrLf, "")
		_CircleCommandCW = _CircleCommandCW.Replace(vbCrLf & blockname, "")
		_CircleCommandCW = _CircleCommandCW.Replace(blockname & vbLf, "")
		_CircleCommandCW = _CircleCommandCW.Replace(vbLf & blockname, "")

		blockname = "ToolChange"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_ToolChange = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_ToolChange = _ToolChange.Replace(blockname & vbCrLf, "")
		_ToolChange = _ToolChange.Replace(vbCrLf & blockname, "")
		_ToolChange = _ToolChange.Replace(blockname & vbLf, "")
		_ToolChange = _ToolChange.Replace(vbLf & blockname, "")


		blockname = "BeginningCommands"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_BeginningCommands = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_BeginningCommands = _BeginningCommands.Replace(blockname & vbCrLf, "")
		_BeginningCommands = _BeginningCommands.Replace(vbCrLf & blockname, "")
		_BeginningCommands = _BeginningCommands.Replace(blockname & vbLf, "")
		_BeginningCommands = _BeginningCommands.Replace(vbLf & blockname, "")


		blockname = "EndingCommands"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_EndingCommands = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_EndingCommands = _EndingCommands.Replace(blockname & vbCrLf, "")
		_EndingCommands = _EndingCommands.Replace(vbCrLf & blockname, "")
		_EndingCommands = _EndingCommands.Replace(blockname & vbLf, "")
		_EndingCommands = _EndingCommands.Replace(vbLf & blockname, "")


		blockname = "BeginningLayer"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_BeginningNewLayer = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_BeginningNewLayer = _BeginningNewLayer.Replace(blockname & vbCrLf, "")
		_BeginningNewLayer = _BeginningNewLayer.Replace(vbCrLf & blockname, "")
		_BeginningNewLayer = _BeginningNewLayer.Replace(blockname & vbLf, "")
		_BeginningNewLayer = _BeginningNewLayer.Replace(vbLf & blockname, "")


		blockname = "EndingLayer"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_EndingNewLayer = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_EndingNewLayer = _EndingNewLayer.Replace(blockname & vbCrLf, "")
		_EndingNewLayer = _EndingNewLayer.Replace(vbCrLf & blockname, "")
		_EndingNewLayer = _EndingNewLayer.Replace(blockname & vbLf, "")
		_EndingNewLayer = _EndingNewLayer.Replace(vbLf & blockname, "")


		blockname = "MoveBeforePlunge"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_MoveBeforePlunge = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_MoveBeforePlunge = _MoveBeforePlunge.Replace(blockname & vbCrLf, "")
		_MoveBeforePlunge = _MoveBeforePlunge.Replace(vbCrLf & blockname, "")
		_MoveBeforePlunge = _MoveBeforePlunge.Replace(blockname & vbLf, "")
		_MoveBeforePlunge = _MoveBeforePlunge.Replace(vbLf & blockname, "")


		blockname = "MoveAfterCut"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_MoveAfterCut = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_MoveAfterCut = _MoveAfterCut.Replace(blockname & vbCrLf, "")
		_MoveAfterCut = _MoveAfterCut.Replace(vbCrLf & blockname, "")
		_MoveAfterCut = _MoveAfterCut.Replace(blockname & vbLf, "")
		_MoveAfterCut = _MoveAfterCut.Replace(vbLf & blockname, "")


		blockname = "IsMetric"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		metricdata = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		metricdata = metricdata.Replace(blockname & vbCrLf, "")
		metricdata = metricdata.Replace(vbCrLf & blockname, "")
		metricdata = metricdata.Replace(blockname & vbLf, "")
		metricdata = metricdata.Replace(vbLf & blockname, "")
		' CBool accepts "True", "False" or a number. An empty or other value throws here, and by
		' this point the text blocks above have already been replaced while those below have not.
		_isMetric = CBool(metricdata)


		blockname = "DrillBank"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_DrillFile = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_DrillFile = _DrillFile.Replace(blockname & vbCrLf, "")
		_DrillFile = _DrillFile.Replace(vbCrLf & blockname, "")
		_DrillFile = _DrillFile.Replace(blockname & vbLf, "")
		_DrillFile = _DrillFile.Replace(vbLf & blockname, "")


		blockname = "Script"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_Script = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_Script = _Script.Replace(blockname & vbCrLf, "")
		_Script = _Script.Replace(vbCrLf & blockname, "")
		_Script = _Script.Replace(blockname & vbLf, "")
		_Script = _Script.Replace(vbLf & blockname, "")


		blockname = "Changed"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_ChangeDate = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_ChangeDate = _ChangeDate.Replace(blockname & vbCrLf, "")
		_ChangeDate = _ChangeDate.Replace(vbCrLf & blockname, "")
		_ChangeDate = _ChangeDate.Replace(blockname & vbLf, "")
		_ChangeDate = _ChangeDate.Replace(vbLf & blockname, "")

		blockname = "MoveBlock"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_MoveafterMoveBlock = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_MoveafterMoveBlock = _MoveafterMoveBlock.Replace(blockname & vbCrLf, "")
		_MoveafterMoveBlock = _MoveafterMoveBlock.Replace(vbCrLf & blockname, "")
		_MoveafterMoveBlock = _MoveafterMoveBlock.Replace(blockname & vbLf, "")
		_MoveafterMoveBlock = _MoveafterMoveBlock.Replace(vbLf & blockname, "")

		blockname = "BeginMoveBlock"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_BeginMoveBlock = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_BeginMoveBlock = _BeginMoveBlock.Replace(blockname & vbCrLf, "")
		_BeginMoveBlock = _BeginMoveBlock.Replace(vbCrLf & blockname, "")
		_BeginMoveBlock = _BeginMoveBlock.Replace(blockname & vbLf, "")
		_BeginMoveBlock = _BeginMoveBlock.Replace(vbLf & blockname, "")


		blockname = "labelTemplate"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		_labelTemplate = regex.Match(Data).value
		blockname = "[" + blockname + "]"
		_labelTemplate = _labelTemplate.Replace(blockname & vbCrLf, "")
		_labelTemplate = _labelTemplate.Replace(vbCrLf & blockname, "")
		_labelTemplate = _labelTemplate.Replace(blockname & vbLf, "")
		_labelTemplate = _labelTemplate.Replace(vbLf & blockname, "")


		blockname = "Test"
		regex = New Text.RegularExpressions.Regex("\[" + blockname + "\].*?\[" + blockname + "\]", Text.RegularExpressions.RegexOptions.Singleline)
		testdata = regex.Match(Data).value
		testdata = testdata.Replace("[Test]" & vbCrLf, "")
		testdata = testdata.Replace(vbCrLf & "[Test]", "")

	End Sub
	''' <summary>
	''' Name is kept only in memory: neither SavePostData nor LoadPostData writes or reads it, and
	''' the file that is used is chosen by the PostFile argument.
	''' </summary>
	Private _name As String
	Private _FileExtinsion As String
	Private _BeginningCommet As String
	Private _EndingComment As String
	Private _BeginningCommands As String
	Private _BeginningNewLayer As String
	Private _CuttingCommad As String
	Private _RapidCommand As String
	Private _CircleCommand As String
	Private _CircleCommandCW As String
	Private _EndingCommands As String
	Private _EndingNewLayer As String
	Private _MoveBeforePlunge As String
	Private _MoveAfterCut As String
	Private _MoveafterMoveBlock As String
	Private _BeginMoveBlock As String
	Private _ToolChange As String
	''' <summary>
	''' This defaults to False, so before any load the Metric factor treats the post as inch-based.
	''' </summary>
	Private _isMetric As Boolean
	''' <summary>
	''' Six is used until a post file supplies its own roundto value.
	''' </summary>
	Private _RoundTo As Integer = 6
	Private _DrillFile As String
	Private _ChangeDate As String
	Private _Script As String

	Public Property labelTemplate As String
		Get
			Return _labelTemplate
		End Get
		Set(value As String)
			_labelTemplate = value
		End Set
	End Property
	Private _labelTemplate As String

	Public Property CircleCommandCW As String
		Get
			Return _CircleCommandCW
		End Get
		Set(value As String)
			_CircleCommandCW = value
		End Set
	End Property

	''' <summary>
	''' This is stored and written back as plain text and is never parsed as a date here, so any
	''' text round-trips unchanged.
	''' </summary>
	Public Property ChangeDate As String
		Get
			Return _ChangeDate
		End Get
		Set(value As String)
			_ChangeDate = value
		End Set
	End Property

	Public Property Script As String
		Get
			Return _Script
		End Get
		Set(value As String)
			_Script = value
		End Set
	End Property

	Public Property DrillFile As String
		Get
			Return _DrillFile
		End Get
		Set(value As String)
			_DrillFile = value
		End Set
	End Property

	''' <summary>
	''' This shares its field with the Metric setter and with the IsMetric block of the post file;
	''' whichever of them runs last decides the factor.
	''' </summary>
	Public Property IsMetric As Boolean
		Get
			Return _isMetric
		End Get
		Set(value As Boolean)
			_isMetric = value
		End Set
	End Property

	''' <summary>
	''' This is saved and loaded as an integer; nothing in this class applies the rounding itself.
	''' </summary>
	Public Property RoundTo As Integer
		Get
			Return _RoundTo
		End Get
		Set(value As Integer)
			_RoundTo = value
		End Set
	End Property

	Public Property ToolChange As String
		Get
			Return _ToolChange
		End Get
		Set(value As String)
			_ToolChange = value
		End Set
	End Property

	Public Property MoveAfterCut As String
		Get
			Return _MoveAfterCut
		End Get
		Set(value As String)
			_MoveAfterCut = value
		End Set
	End Property

	Public Property BeginMoveBlock As String
		Get
			Return _BeginMoveBlock
		End Get
		Set(value As String)
			_BeginMoveBlock = value
		End Set
	End Property

	Public Property MoveBeforePlunge As String
		Get
			Return _MoveBeforePlunge
		End Get
		Set(value As String)
			_MoveBeforePlunge = value
		End Set
	End Property

	Public Property EndingNewLayer As String
		Get
			Return _EndingNewLayer
		End Get
		Set(value As String)
			_EndingNewLayer = value
		End Set
	End Property

	Public Property EndingCommands As String
		Get
			Return _EndingCommands
		End Get
		Set(value As String)
			_EndingCommands = value
		End Set
	End Property

	Public Property CircleCommand As String
		Get
			Return _CircleCommand
		End Get
		Set(value As String)
			_CircleCommand = value
		End Set
	End Property

	Public Property RapidCommand As String
		Get
			Return _RapidCommand
		End Get
		Set(value As String)
			_RapidCommand = value
		End Set
	End Property

	Public Property CuttingCommad As String
		Get
			Return _CuttingCommad
		End Get
		Set(value As String)
			_CuttingCommad = value
		End Set
	End Property

	Public Property BeginningNewLayer As String
		Get
			Return _BeginningNewLayer
		End Get
		Set(value As String)
			_BeginningNewLayer = value
		End Set
	End Property

	Public Property BeginningCommands As String
		Get
			Return _BeginningCommands
		End Get
		Set(value As String)
			_BeginningCommands = value
		End Set
	End Property

	Public Property EndingComment As String
		Get
			Return _EndingComment
		End Get
		Set(value As String)
			_EndingComment = value
		End Set
	End Property

	Public Property BeginningCommet As String
		Get
			Return _BeginningCommet
		End Get
		Set(value As String)
			_BeginningCommet = value
		End Set
	End Property

	Public Property FileExtinsion As String
		Get
			Return _FileExtinsion
		End Get
		Set(value As String)
			_FileExtinsion = value
		End Set
	End Property

	Public Property Name As String
		Get
			Return _name
		End Get
		Set(value As String)
			_name = value
		End Set
	End Property

	''' <summary>
	''' This is exposed under a different name from its field and is stored in the file under the
	''' "MoveBlock" tag.
	''' </summary>
	Public Property AfterMoveBlock As String
		Get
			Return _MoveafterMoveBlock
		End Get
		Set(value As String)
			_MoveafterMoveBlock = value
		End Set
	End Property
End Class
