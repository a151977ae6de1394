' Holds the launcher's shared helpers: localized text lookup, licence display, building the grid
' of start blocks from the settings XML, and adding or changing entries. Each child of WEKL_DATA
' becomes a StartBlock laid out six per row, followed by an add picture whose click opens the
' SelRes dialog. AddSB and ChangeSBRes edit ConfigDocument, save it to dataFile and call LoadSBs
' to rebuild the grid. Most routines turn on On Error Resume Next unless startPath ends in
' "Debug", so runtime errors are skipped outside debug runs. The remaining routines open purchase
' and update links and compare a downloaded version string.
#Disable Warning BC42353, BC42105, BC42106, BC42016, BC42332, BC42024
Imports System.Net
Imports System.Xml

Module SelfService

#Region "Multi-language Support"

	''' <summary>
	''' A simple method to help localization. If content are not found, it will display entry value, not empty string.
	''' </summary>
	''' <param name="entry">Name of the language element; it is looked up in lower case.</param>
	Public Function LangText(ByVal entry As String) As String

		If Not startPath Like "*Debug" Then On Error Resume Next

		' The key is lower-cased before lookup, so "Load_Res" and "load_res" find the same
		' element.
		If LanguageElement(entry.ToLower) IsNot Nothing Then
			LangText = LanguageElement(entry.ToLower).GetAttribute("text")
		Else
			' Falling back to the key means an untranslated entry shows its key, e.g. "new_res",
			' instead of blank text.
			LangText = entry
		End If

	End Function

#End Region

	Public Sub OpenRes(ByVal uri As String)

		If Not startPath Like "*Debug" Then On Error Resume Next

		' The uri is wrapped in quotes so a path containing spaces reaches explorer as one
		' argument.
		Shell("explorer """ & uri & """", vbNormalFocus)

	End Sub

	''' <summary>
	''' We use this sub to change language. Accroding the philosophy of Microsoft .Net framework, we need to dispose forms before reloading text.
	''' </summary>
	Public Sub ReloadInterfacesWithLang()

		If Not startPath Like "*Debug" Then On Error Resume Next

		' About and SelRes are disposed and cleared so their text is built again in the new
		' language the next time they are used.
		About.Dispose()
		About = Nothing

		SelRes.Dispose()
		SelRes = Nothing

		' Reload UI text:
		Main.LoadLangText()

		' Display License accordingly.
		DisplayLicense(Main)

	End Sub

	Public Sub DisplayLicense(ByVal inter As Form)

		If Not startPath Like "*Debug" Then On Error Resume Next

		Dim l As String = String.Empty

		' Maps the tier code to a localized label. TM and EP put the PC count into the XXXX
		' placeholder, e.g. licensedPCs 1500 gives "1,500". Any other code, empty included, shows
		' the trial label.
		Select Case licenseType
			Case "SG"
				l = LangText("single_license")
			Case "PS"
				l = LangText("personal_license")
			Case "HM"
				l = LangText("home_license")
			Case "TM"
				l = LangText("team_license_cust").Replace("XXXX", Format(CInt(licensedPCs), "#,0"))
			Case "EP"
				l = LangText("enter_license_cust").Replace("XXXX", Format(CInt(licensedPCs), "#,0"))
			Case Else
				l = LangText("trial_version")
		End Select

		' Main shows the label in its title bar; any other form is treated as About.
		If inter.Name = "Main" Then
			Main.Text = "GarveVex® Key Launcher - " & l
		Else
			About.lLicenseType.Text = l
		End If

	End Sub

	Public Sub LoadSBs()

		If Not startPath Like "*Debug" Then On Error Resume Next

		WaitPrompt(LangText("load_res") & "...", Main, Main.lProgress)

		' Both the list and the panel are cleared first, so every call rebuilds the grid from
		' scratch.
		allSBs.Clear()
		' The old tiles and add picture are disposed, not only removed, so their handles are freed.
		For c As Integer = Main.pMain.Controls.Count - 1 To 0 Step -1 : Main.pMain.Controls(c).Dispose() : Next
		Main.pMain.Controls.Clear()

		Dim i As Integer
		Dim sb As StartBlock

		' Each child needs path, keys and title attributes. The index i counts only blocks that
		' succeeded, so a failed entry leaves no gap.
		For Each xn As XmlNode In ConfigDocument("WEKL_DATA").ChildNodes

			sb = New StartBlock(xn.Attributes("path").Value, xn.Attributes("keys").Value, xn.Attributes("title").Value)

			If Not sb.Successful Then
				Continue For
			Else
				sb.NodeName = xn.Name
				' Columns are 129 px apart and rows 134 px, six per row: i = 7 gives (138, 143).
				sb.Block.Location = New Point(9 + 129 * (i Mod 6), 9 + 134 * (i \ 6))
				allSBs.Add(sb)
				i += 1
			End If

		Next

		' The add picture takes the slot right after the last block.
		Dim addPicture As PictureBox = New PictureBox
		addPicture.Image = My.Resources.add48
		addPicture.SizeMode = PictureBoxSizeMode.CenterImage
		addPicture.Size = New Size(StartBlock.BLOCK_WIDTH, StartBlock.BLOCK_HEIGHT)
		addPicture.Parent = Main.pMain
		addPicture.Left = 9 + 129 * (i Mod 6)
		' The height is 125, so the centring offset is zero and the picture lines up with its row.
		addPicture.Top = CInt((StartBlock.BLOCK_HEIGHT - addPicture.Height) / 2) + 9 + 134 * (i \ 6)
		Main.ToolTipHelper.SetToolTip(addPicture, LangText("new_res"))
		addPicture.Cursor = Cursors.Hand
		AddHandler addPicture.MouseEnter, AddressOf Add_MouseEnter
		AddHandler addPicture.MouseLeave, AddressOf Add_MouseLeave
		AddHandler addPicture.Click, AddressOf SelRes_Click

		AfterPrompt(Main, Main.lProgress)

	End Sub

	Public Sub SelRes_Click(ByVal sender As Object, ByVal e As System.EventArgs)

		If Not startPath Like "*Debug" Then On Error Resume Next

		' The parent decides the mode: the add picture sits directly on Main.pMain, while a click
		' inside a block has that block's panel as parent.
		Dim parentPanel As Panel = CType(CType(sender, Control).Parent, Panel)

		If parentPanel Is Main.pMain Then
			' An empty licenseType means trial. With three or more blocks the purchase prompt
			' appears and the dialog is not opened.
			If licenseType.Length < 1 Then
				If allSBs.Count >= 3 Then
					If MsgBox(LangText("dear_user") & vbCrLf & vbCrLf & LangText("trial_limit_wekl") & vbCrLf & vbCrLf & _
									  LangText("no_limit") & vbCrLf & vbCrLf & _
									  LangText("ask_purchase"), _
									  vbQuestion + vbYesNoCancel, "GarveVex® Key Launcher") = MsgBoxResult.Yes Then
						Purchase()
					End If
					Exit Sub
				End If
			ElseIf Math.Abs(CInt(New IO.FileInfo(Application.ExecutablePath).Length / 1024) - CInt(Main.tsmiVFS.Text)) > 3 Then
				VGetFileSize()
			End If
			' currentSB is cleared for a new entry. A block click sets it below, and ChangeSBRes
			' relies on it.
			currentSB = Nothing
		Else
			For Each iSB As StartBlock In allSBs
				If parentPanel Is iSB.Block Then
					currentSB = iSB
					Exit For
				End If
			Next
		End If

		SelRes.tc.SelectedTab = SelRes.tpPrograms
		SelRes.tlvApps.Select()
		SelRes.ShowDialog()

	End Sub

	Private Sub Add_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)

		If Not startPath Like "*Debug" Then On Error Resume Next

		With CType(sender, PictureBox)
			.BorderStyle = BorderStyle.FixedSingle
			.BackColor = Color.FromArgb(237, 243, 250)
		End With

	End Sub

	Private Sub Add_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)

		If Not startPath Like "*Debug" Then On Error Resume Next

		With CType(sender, PictureBox)
			' On Mono a new border recreates the window, which raises MouseLeave with the pointer still inside.
			If .ClientRectangle.Contains(.PointToClient(Cursor.Position)) Then Exit Sub
			.BorderStyle = BorderStyle.None
			.BackColor = Color.White
		End With

	End Sub

	Public Function AddSB(ByVal res As String, Optional ByVal title As String = "") As Boolean

		If Not startPath Like "*Debug" Then On Error Resume Next

		Dim successful As Boolean = False

		' A duplicate resource is refused; CheckResUsed has already told the user.
		If Not CheckResUsed(res) Then
			Dim nodeName As String = String.Empty, newKeys As String = String.Empty, xe As XmlElement

			If ConfigDocument("WEKL_DATA").HasChildNodes Then
				' Node names are "L" plus a number, and the new one is the last child's number
				' plus one, e.g. last L7 gives L8.
				nodeName = "L" & CStr(CInt(ConfigDocument("WEKL_DATA").LastChild.Name.Substring(1)) + 1)
				ConfigDocument("WEKL_DATA").AppendChild(ConfigDocument.CreateElement(nodeName))
				xe = ConfigDocument("WEKL_DATA")(nodeName)
			Else
				ConfigDocument("WEKL_DATA").AppendChild(ConfigDocument.CreateElement("L1"))
				xe = ConfigDocument("WEKL_DATA")("L1")
			End If

			' The shortcuts already in use are gathered so that a free one can be picked.
			Dim usedKeys As New Generic.List(Of String)

			For Each i As StartBlock In allSBs
				usedKeys.Add(i.Keys)
			Next

			' The search order is Ctrl+L0..L9, Alt+L0..L9, Ctrl+A..Z, then Alt+A..Z. The first
			' unused shortcut jumps to SetAttrs.
			For i As Integer = 0 To 9
				newKeys = "Ctrl+L" & i.ToString
				If Not usedKeys.Contains(newKeys) Then
					GoTo SetAttrs
				End If
			Next

			For i As Integer = 0 To 9
				newKeys = "Alt+L" & i.ToString
				If Not usedKeys.Contains(newKeys) Then
					GoTo SetAttrs
				End If
			Next

			For i As Integer = 65 To 90
				newKeys = "Ctrl+" & Chr(i)
				If Not usedKeys.Contains(newKeys) Then
					GoTo SetAttrs
				End If
			Next

			For i As Integer = 65 To 90
				newKeys = "Alt+" & Chr(i)
				If Not usedKeys.Contains(newKeys) Then
					GoTo SetAttrs
				End If
			Next

			' When all 72 shortcuts are taken, Ctrl+\ is assigned even if it is already held.
			newKeys = "Ctrl+\"

SetAttrs:
			With xe
				.SetAttribute("path", res)
				.SetAttribute("keys", newKeys)
				.SetAttribute("title", title)
				.SetAttribute("enabled", "Y")
			End With

			' The document is saved before LoadSBs, which rebuilds the grid from ConfigDocument.
			ConfigDocument.Save(dataFile)
			' A failed save, such as a read-only data file, takes the new node out again and is no success.
			If Err.Number <> 0 Then ConfigDocument("WEKL_DATA").RemoveChild(xe) : Return False
			LoadSBs()
			successful = True
		End If

		Return successful

	End Function

	Public Function ChangeSBRes(ByVal res As String, Optional ByVal title As String = "") As Boolean

		If Not startPath Like "*Debug" Then On Error Resume Next

		Dim successful As Boolean = False

		If Not CheckResUsed(res) Then
			' Only the path and title change; the node keeps its shortcut and enabled flag.
			ConfigDocument("WEKL_DATA")(currentSB.NodeName).SetAttribute("path", res)
			ConfigDocument("WEKL_DATA")(currentSB.NodeName).SetAttribute("title", title)

			ConfigDocument.Save(dataFile)
			' A failed save reloads the document from the file and is no success.
			If Err.Number <> 0 Then ConfigDocument.Load(dataFile) : Return False
			LoadSBs()
			successful = True
		End If

		Return successful

	End Function

	Private Function CheckResUsed(ByVal res As String) As Boolean

		If Not startPath Like "*Debug" Then On Error Resume Next

		Dim used As Boolean = False

		For Each i As StartBlock In allSBs
			' The comparison trims and ignores case, so " C:\App.exe" matches "c:\app.exe". It
			' stops at the first match and returns True.
			If i.Resource.ToLower.Trim = res.Trim.ToLower Then
				MsgBox(LangText("res_used") & vbCrLf & vbCrLf & res, vbInformation)
				used = True
				Exit For
			End If
		Next

		Return used

	End Function

	''' <summary>
	''' Paired with AfterPrompt: the form is disabled and the label centred over it. Refresh paints
	''' the label before the caller's work blocks the UI.
	''' </summary>
	Public Sub WaitPrompt(ByVal prompt As String, ByRef f As Form, ByRef l As Label)

		If Not startPath Like "*Debug" Then On Error Resume Next

		Cursor.Current = Cursors.WaitCursor
		f.Enabled = False
		l.Visible = True
		l.Text = prompt
		' E.g. a client width of 800 and a label width of 200 put the label at x = 300.
		l.Location = New Point(CInt((f.ClientSize.Width - l.Width) / 2), CInt((f.ClientSize.Height - l.Height) / 2))
		l.BringToFront()
		f.Refresh()

	End Sub

	Public Sub AfterPrompt(ByRef f As Form, ByRef l As Label)

		If Not startPath Like "*Debug" Then On Error Resume Next

		Cursor.Current = Cursors.Default
		l.Visible = False
		f.Enabled = True

	End Sub

	Public Sub UpgradeSettings()

		If Not startPath Like "*Debug" Then On Error Resume Next

		' Upgrade copies the previous version's settings only once; the saved upgraded flag skips
		' it on later runs.
		If Not My.Settings.upgraded Then

			My.Settings.Upgrade()
			My.Settings.upgraded = True
			My.Settings.Save()

		End If

	End Sub

	Public Sub Purchase(Optional ByVal bPiao As Boolean = False)

		If Not startPath Like "*Debug" Then On Error Resume Next

		Select Case My.Settings.lang
			Case "sc"
				' The order link is chosen by lang (sc, tc or default). When bPiao is set,
				' "source=ui" in it becomes "source=bpiao", as for calls from VGetFileSize.
				OpenRes(My.Settings.u_order_sc.Replace("source=ui", IIf(bPiao, "source=bpiao", "source=ui").ToString))
			Case "tc"
				OpenRes(My.Settings.u_order_tc.Replace("source=ui", IIf(bPiao, "source=bpiao", "source=ui").ToString))
			Case Else
				OpenRes(My.Settings.u_order.Replace("source=ui", IIf(bPiao, "source=bpiao", "source=ui").ToString))
		End Select

	End Sub

	Public Sub CheckLatestVer(Optional ByVal silent As Boolean = False)

		' There is no On Error here; the Try block catches download failures.
		Dim ver As String = String.Empty, client As WebClient = New WebClient, noConnection As String = LangText("cannot_connect") & vbCrLf & vbCrLf & LangText("set_proxy")

		Try
			ver = client.DownloadString(My.Settings.u_ver)
			' A reply of 3 to 9 characters counts as a version, and any value other than MAIN_VER is
			' treated as newer. Other lengths show the connection message.
			If ver.Length > 2 AndAlso ver.Length < 10 Then
				If ver <> MAIN_VER Then
					If MsgBox(LangText("new_ver_found"), vbQuestion + vbOKCancel + vbMsgBoxSetForeground, ProductName) = MsgBoxResult.Ok Then
						Select Case My.Settings.lang
							Case "sc"
								OpenRes(My.Settings.u_updates_sc)
							Case "tc"
								OpenRes(My.Settings.u_updates_tc)
							Case Else
								OpenRes(My.Settings.u_updates)
						End Select
						' After the updates page and the installer link are opened, the
						' application exits.
						OpenRes(My.Settings.u_installer)
						Application.Exit()
					End If
				ElseIf Not silent Then
					' silent hides the "no new version" and error messages, but a found update
					' still prompts.
					MsgBox(LangText("no_new_ver"), vbInformation, ProductName)
				End If
			ElseIf Not silent Then
				MsgBox(noConnection, vbExclamation, ProductName)
			End If
		Catch ex As Exception
			If Not silent Then
				MsgBox(noConnection, vbExclamation, ProductName)
			End If
		End Try

	End Sub

	Public Sub VGetFileSize()

		If Not startPath Like "*Debug" Then On Error Resume Next

		' Purchase is offered with bPiao set. Whatever the answer, End then terminates the
		' program.
		If MsgBox(LangText("bpiao"), vbQuestion + vbYesNoCancel + vbMsgBoxSetForeground, "GarveVex® Key Launcher") = MsgBoxResult.Yes Then
			Purchase(True)
		End If
		End
		Application.Exit()

	End Sub

End Module
