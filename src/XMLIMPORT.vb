Imports System.Math
Imports MSXML2

Friend Class XMLImport
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Scratch string reused for the "tagName: name" network keys compared against list items, and
	''' for flowDir values read from Invert elements.
	''' </summary>
	Dim At As String
	Dim OutFile As String
	''' <summary>
	''' Number of Pipe elements staged by ImportDOM, 1-based with index 0 unused; Process appends
	''' exactly this many lines after the existing LOP.
	''' </summary>
	Dim P As Short
	''' <summary>
	''' Number of Struct elements staged by ImportDOM, capped at Max; also the upper bound of every
	''' structure loop in Process.
	''' </summary>
	Dim S As Short
	''' <summary>
	''' Structure index left by Process's search for a line's upstream end; GetSInlet reads
	''' SInletType at this index, so it must be set before GetSInlet is called.
	''' </summary>
	Dim US As Short
	Dim Txt As String
	''' <summary>
	''' Per staged pipe flag for pipes already merged or turned into lines; Process re-dimensions it
	''' between its passes, which clears every flag.
	''' </summary>
	Dim Used() As Boolean
	''' <summary>
	''' Per staged structure flag set when a structure has been taken as an outfall or folded into a
	''' coincident structure; Process uses it to decide whether a structure may be taken again.
	''' </summary>
	Dim OutFallUsed() As Boolean
	Dim dx As Single
	Dim DY As Single
	''' <summary>
	''' Pipe count per List1 entry, indexed like List1.Items and summed over the selected entries
	''' into PipePanel.
	''' </summary>
	Dim NoPipes() As Short
	''' <summary>
	''' Single document shared by the import listing, ImportDOM, the export listing and
	''' ExportUpdate; those methods read or edit whichever file was loaded last.
	''' </summary>
	Dim xmlDoc As New DOMDocument
	Dim anyNode As IXMLDOMNode
	''' <summary>
	''' Element cursors for successive nesting depths, from the LandXML root in EL1 down to the
	''' Property elements under a Feature in EL7; they are fields, so every method reuses them.
	''' </summary>
	Dim EL1 As IXMLDOMElement, EL2 As IXMLDOMElement, EL3 As IXMLDOMElement, EL4 As IXMLDOMElement
	Dim EL5 As IXMLDOMElement, EL6 As IXMLDOMElement, EL7 As IXMLDOMElement

	'PIPEPROCESS:
	Dim SId() As String
	Dim SRimElev() As Single
	Dim SXCRD() As Double
	Dim SYCRD() As Double
	Dim SJLC() As Single
	''' <summary>
	''' Up to three incoming inverts per structure. The first index is the slot 1-3 and the second
	''' is the structure, so ReDim Preserve can grow the last dimension as structures are added.
	''' SrefPipeIn pairs each slot with its pipe name.
	''' </summary>
	Dim SInvertIn(,) As Single
	Dim SInvertOut() As Single
	Dim SrefPipeIn(,) As String
	Dim SrefPipeOut() As String
	Dim SInletType() As String
	Dim SLocation() As String
	''' <summary>
	''' Shape and dimensions as read, still in the file's diameter or linear units; Process converts
	''' them when it fills the line arrays.
	''' </summary>
	Dim StructShape() As StructureType
	Dim StructL() As Single
	Dim StructW() As Single

	''' <summary>
	''' Staging arrays for Pipe elements, indexed 1..P; PrefStart and PrefEnd hold the names of the
	''' structures at each end and are the links Process follows.
	''' </summary>
	Dim PId() As String
	Dim PrefStart() As String
	Dim PrefEnd() As String
	''' <summary>
	''' Shape code "Cir", "Ell" or "Box" per pipe, handed to EnumFuncs.StringToEnum when Process
	''' sets LTYPE.
	''' </summary>
	Dim XLType() As String
	Dim XRise() As Single
	Dim XSpan() As Single
	Dim XNV() As Single
	''' <summary>
	''' Diameter unit read from the Units element; when it is blank, the load falls back to inch for
	''' US Customary and millimeter for SI.
	''' </summary>
	Dim XDiaUnit As String
	''' <summary>
	''' Diameter units per linear unit. Circular pipe and structure diameters are divided by it on
	''' import and multiplied by it on export, e.g. 24 in / 12 = 2 ft, or 600 mm / 1000 = 0.6 m.
	''' </summary>
	Dim XInchPerFt As Single
	Dim XA() As Single
	Dim XRC() As Single
	Dim XINTM() As Single
	''' <summary>
	''' Linear scale applied to coordinates, elevations and non-circular sizes: multiplied when
	''' writing, divided when reading. It is 0.999998 when the survey-foot option or a USSurveyFoot
	''' linearUnit is in effect and 1 otherwise, so an elevation of 1000 is written as 999.998.
	''' </summary>
	Dim Ft2SvFt As Single = 1
	''' <summary>
	''' Imperial linearUnit name written by both export paths; OK_Click switches it together with
	''' Ft2SvFt.
	''' </summary>
	Dim LinearUnitFoot As String = "foot"

	Public BrowseBut As List(Of Button) = New List(Of Button)
	Public Label1 As List(Of Label) = New List(Of Label)
#Region "Windows Form Designer generated code "
	''' <summary>
	''' Registers the two browse buttons in the order BrowseBut_Click relies on: index 0 fills
	''' FileText (import source) and index 1 fills ToFileText (export target).
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()

		BrowseBut = New List(Of Button)

		Label1 = New List(Of Label)
		BrowseBut.Add(_BrowseBut_0)

		BrowseBut.Add(_BrowseBut_1)

		Label1.Add(_Label1_0)

		Label1.Add(_Label1_1)
	End Sub
#End Region
	''' <summary>
	''' Writes a complete LandXML 1.1 file to OutFile from the current lines, one PipeNetwork per
	''' outfall group. A group starts at each line with DNSLN = 0. Each group gets one Outfall
	''' struct for its first line's downstream end, one Struct per line at its upstream end, and one
	''' Pipe per line. Inflow inverts are found only among later lines of the same group.
	''' </summary>
	Private Sub ExportNew()

		Dim SetLanguage As Boolean = True

		Dim HKounter As Short
		Dim i As Short
		Dim j As Short
		Dim k As Short

		Dim PipeName As String
		Dim StructName As String

		' Every WriteStartElement below needs its matching WriteEndElement in the same branch;
		' otherwise later siblings nest inside the wrong parent.
		Dim xWriter As New System.Xml.XmlTextWriter(OutFile, System.Text.Encoding.UTF8)

		'Format the file with text indentation
		xWriter.Formatting = System.Xml.Formatting.Indented

		'Start writing the XML file
		xWriter.WriteStartDocument()


		'Write the root element
		xWriter.WriteStartElement("LandXML")
		xWriter.WriteAttributeString("xmlns", "http://www.landxml.org/schema/LandXML-1.1")
		xWriter.WriteAttributeString("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
		xWriter.WriteAttributeString("xsi:schemaLocation", "http://www.landxml.org/schema/LandXML-1.1 http://www.landxml.org/schema/LandXML-1.1/LandXML-1.1.xsd")
		xWriter.WriteAttributeString("version", "1.1")
		xWriter.WriteAttributeString("date", Today.ToString("yyyy-MM-dd"))
		xWriter.WriteAttributeString("time", TimeOfDay.ToString("HH:mm:ss"))
		xWriter.WriteAttributeString("readOnly", "false")
		xWriter.WriteAttributeString("language", My.Application.Culture.Name)

		'Write the Project element
		xWriter.WriteStartElement("Project")
		xWriter.WriteAttributeString("name", ProjectName.Text)
		xWriter.WriteAttributeString("desc", Description.Text)
		xWriter.WriteEndElement()

		'Write the Units elements
		xWriter.WriteStartElement("Units")
		' SetLanguage is True, so this tests GoMetric. The branch also fixes XInchPerFt for the
		' diameters written below (centimeters per meter or inches per foot), overriding any value
		' left by an earlier load.
		If GoMetric = SetLanguage Then
			xWriter.WriteStartElement("Metric")
			xWriter.WriteAttributeString("linearUnit", "meter")
			xWriter.WriteAttributeString("areaUnit", "hectare")
			xWriter.WriteAttributeString("volumeUnit", "cubicMeter")
			xWriter.WriteAttributeString("temperatureUnit", "celsius")
			xWriter.WriteAttributeString("pressureUnit", "mmHG")
			xWriter.WriteAttributeString("angularUnit", "decimal degrees")
			xWriter.WriteAttributeString("directionUnit", "decimal degrees")
			xWriter.WriteAttributeString("diameterUnit", "centimeter")
			xWriter.WriteEndElement()
			XInchPerFt = 100
		Else
			xWriter.WriteStartElement("Imperial")
			xWriter.WriteAttributeString("linearUnit", LinearUnitFoot)
			xWriter.WriteAttributeString("areaUnit", "acre")
			xWriter.WriteAttributeString("volumeUnit", "cubicFeet")
			xWriter.WriteAttributeString("temperatureUnit", "fahrenheit")
			xWriter.WriteAttributeString("pressureUnit", "inHG")
			xWriter.WriteAttributeString("angularUnit", "decimal degrees")
			xWriter.WriteAttributeString("directionUnit", "decimal degrees")
			xWriter.WriteAttributeString("diameterUnit", "inch")
			xWriter.WriteEndElement()
			XInchPerFt = 12
		End If
		xWriter.WriteEndElement()

		'Write the Application element
		xWriter.WriteStartElement("Application")
		xWriter.WriteAttributeString("name", "Talvavan Storm Sewers")
		xWriter.WriteAttributeString("manufacturer", "Autodesk")
		xWriter.WriteAttributeString("version", GetVersionInfo(AppRootFolder & "\Storm.exe"))
		xWriter.WriteAttributeString("desc", "build")
		xWriter.WriteAttributeString("manufacturerURL", "www.autodesk.com")
		xWriter.WriteEndElement()

		'pipeProcess
		xWriter.WriteStartElement("PipeNetworks")
		' Group loop: each pass takes lines HKounter..j, where j is the line before the next
		' outfall line or LOP if there is none. Example: LOP = 7 with DNSLN(5) = 0 gives groups
		' 1-4 and 5-7. When HKounter equals LOP the inner For does not run, j ends at LOP + 1 and
		' is clamped back to LOP, giving a one-line group.
		HKounter = 1
		Do
			j = HKounter + 1
			For j = HKounter + 1 To LOP
				If DNSLN(j) = 0 And j > HKounter Then Exit For
			Next
			' A completed For leaves j at LOP + 1, while an early exit leaves it on the next
			' outfall line, so one is subtracted.
			If j > LOP Then
				j = LOP
			Else
				j = j - 1
			End If
			PipeName = "Line(s)_" & HKounter.ToString("0") & "_to_" & j.ToString("0")
			xWriter.WriteStartElement("PipeNetwork")
			xWriter.WriteAttributeString("name", PipeName)
			xWriter.WriteAttributeString("pipeNetType", "storm")
			xWriter.WriteStartElement("Structs")
			k = HKounter
			' The outfall is written from the downstream data of the group's first line (GED,
			' INVD, XCRDD/YCRDD), with a single inflow Invert for that line's pipe.
			StructName = "Outfall" & HKounter.ToString("0")
			xWriter.WriteStartElement("Struct")
			xWriter.WriteAttributeString("name", StructName)
			xWriter.WriteAttributeString("elevRim", (GED(k) * Ft2SvFt).ToString(UnitFormat))
			xWriter.WriteAttributeString("elevSump", (INVD(k) * Ft2SvFt).ToString(UnitFormat))

			' Center is written northing first, as "Y X", the same order ImportDOM splits on the
			' first space.
			xWriter.WriteElementString("Center", (YCRDD(k) * Ft2SvFt).ToString(UnitFormat) & " " & (XCRDD(k) * Ft2SvFt).ToString(UnitFormat))
			xWriter.WriteElementString("OutletStruct", "")

			' Blank line and structure ids fall back to "Pipe" or "Struct" plus the index; the
			' Pipes section repeats the same rule so refStart and refEnd match the struct names
			' written here.
			If LID(k) = vbNullString Then
				PipeName = "Pipe" & k.ToString("0")
			Else
				PipeName = LID(k)
			End If

			xWriter.WriteStartElement("Invert")
			xWriter.WriteAttributeString("refPipe", PipeName)
			xWriter.WriteAttributeString("elev", (INVD(k) * Ft2SvFt).ToString(UnitFormat))
			xWriter.WriteAttributeString("flowDir", "in")
			xWriter.WriteEndElement()
			xWriter.WriteEndElement()

			' One Struct per line at its upstream end, using GE, INVU and XCRD/YCRD rather than
			' the downstream fields used for the outfall.
			For i = HKounter To j
				If INLID(i) = vbNullString Then
					StructName = "Struct" & i.ToString("0")
				Else
					StructName = INLID(i)
				End If
				xWriter.WriteStartElement("Struct")
				xWriter.WriteAttributeString("name", StructName)
				xWriter.WriteAttributeString("elevRim", (GE(i) * Ft2SvFt).ToString(UnitFormat))
				xWriter.WriteAttributeString("elevSump", (INVU(i) * Ft2SvFt).ToString(UnitFormat))

				xWriter.WriteElementString("Center", (YCRD(i) * Ft2SvFt).ToString(UnitFormat) & " " & (XCRD(i) * Ft2SvFt).ToString(UnitFormat))
				Select Case StrType(i)

					Case StructureType.StormApp_Cir
						xWriter.WriteStartElement("CircStruct")
						' Circular structure size is scaled by XInchPerFt into diameter units,
						' while rectangular length and width use Ft2SvFt like other linear values;
						' ImportDOM and Process undo these same factors.
						xWriter.WriteAttributeString("diameter", (StrLen(i) * XInchPerFt).ToString(UnitFormat))
						xWriter.WriteAttributeString("lossCoeff", JL(i).ToString("0.00"))
						xWriter.WriteEndElement()
					Case StructureType.StormApp_Rect
						xWriter.WriteStartElement("RectStruct")
						xWriter.WriteAttributeString("length", (StrLen(i) * Ft2SvFt).ToString(UnitFormat))
						xWriter.WriteAttributeString("width", (StrWid(i) * Ft2SvFt).ToString(UnitFormat))
						xWriter.WriteAttributeString("lossCoeff", JL(i).ToString("0.00"))
						xWriter.WriteEndElement()
				End Select

				' Inflow inverts come from lines after i in this group whose downstream line is i,
				' each at that line's downstream invert; a draining line must therefore have a
				' higher index within the group to be listed.
				For k = i + 1 To j
					If DNSLN(k) = i Then

						If LID(k) = vbNullString Then
							PipeName = "Pipe" & k.ToString("0")
						Else
							PipeName = LID(k)
						End If

						xWriter.WriteStartElement("Invert")
						xWriter.WriteAttributeString("refPipe", PipeName)
						xWriter.WriteAttributeString("elev", (INVD(k) * Ft2SvFt).ToString(UnitFormat))
						xWriter.WriteAttributeString("flowDir", "in")
						xWriter.WriteEndElement()
					End If
				Next

				If LID(i) = vbNullString Then
					PipeName = "Pipe" & i.ToString("0")
				Else
					PipeName = LID(i)
				End If

				' Each structure gets one outflow Invert, for its own line's pipe at INVU.
				xWriter.WriteStartElement("Invert")
				xWriter.WriteAttributeString("refPipe", PipeName)
				xWriter.WriteAttributeString("elev", (INVU(i) * Ft2SvFt).ToString(UnitFormat))
				xWriter.WriteAttributeString("flowDir", "out")
				xWriter.WriteEndElement()

				' Inlet types 0 and 6, which GetSInlet produces for Manhole, None and unknown
				' names, get no Feature. The other types record type text and a sag or on-grade
				' location, which ImportDOM reads back into SInletType and SLocation.
				Select Case INLTYPE(i)
					Case 1, 2, 3, 4, 5, 7, 8
						xWriter.WriteStartElement("Feature")
						xWriter.WriteAttributeString("code", "Inlet")
						xWriter.WriteStartElement("Property")
						xWriter.WriteAttributeString("label", "Type")
						xWriter.WriteAttributeString("value", GetInletType(i))
						xWriter.WriteEndElement()
						xWriter.WriteStartElement("Property")
						xWriter.WriteAttributeString("label", "Location")
						xWriter.WriteAttributeString("value", IIf(INLSAG(i) = 1, "Sag", "OnGrade"))
						xWriter.WriteEndElement()
						xWriter.WriteEndElement()
				End Select

				xWriter.WriteEndElement()
			Next
			xWriter.WriteEndElement()

			' refStart is the line's own upstream struct. refEnd is the struct of its downstream
			' line, or this group's Outfall name when DNSLN is 0, so the names agree with those
			' written above.
			xWriter.WriteStartElement("Pipes")
			For i = HKounter To j
				If LID(i) = vbNullString Then
					PipeName = "Pipe" & i.ToString("0")
				Else
					PipeName = LID(i)
				End If

				If INLID(i) = vbNullString Then
					StructName = "Struct" & i.ToString("0")
				Else
					StructName = INLID(i)
				End If

				xWriter.WriteStartElement("Pipe")
				xWriter.WriteAttributeString("name", PipeName)
				xWriter.WriteAttributeString("refStart", StructName)

				If INLID(DNSLN(i)) = vbNullString Then
					If DNSLN(i) = 0 Then
						StructName = "Outfall" & HKounter.ToString("0")
					Else
						StructName = "Struct" & DNSLN(i).ToString("0")
					End If
				Else
					StructName = INLID(DNSLN(i))
				End If
				xWriter.WriteAttributeString("refEnd", StructName)

				' Circular pipes write a diameter scaled by XInchPerFt; elliptical and box pipes
				' write height and span via Ft2SvFt. The mannings attribute goes onto whichever
				' shape element was opened, and the next WriteEndElement closes that shape
				' element.
				Select Case LTYPE(i)

					Case LineType.StormApp_Cir
						xWriter.WriteStartElement("CircPipe")
						xWriter.WriteAttributeString("diameter", (PRISE(i) * XInchPerFt).ToString(UnitFormat))
					Case LineType.StormApp_Ell
						xWriter.WriteStartElement("ElliPipe")
						xWriter.WriteAttributeString("height", (PRISE(i) * Ft2SvFt).ToString(UnitFormat))
						xWriter.WriteAttributeString("span", (PSPAN(i) * Ft2SvFt).ToString(UnitFormat))
					Case LineType.StormApp_Box
						xWriter.WriteStartElement("RectPipe")
						xWriter.WriteAttributeString("height", (PRISE(i) * Ft2SvFt).ToString(UnitFormat))
						xWriter.WriteAttributeString("span", (PSPAN(i) * Ft2SvFt).ToString(UnitFormat))
				End Select
				xWriter.WriteAttributeString("mannings", NVC(i).ToString("0.000"))
				xWriter.WriteEndElement()

				' Flow, catchment and intensity values are written unscaled, while hydraulic grade
				' values use Ft2SvFt; depthCritical appears only when CD is positive.
				xWriter.WriteStartElement("PipeFlow")
				xWriter.WriteAttributeString("flowIn", QCH(i).ToString(UnitFormat))
				xWriter.WriteAttributeString("areaCatchment", A(i).ToString(UnitFormat))
				If CD(i) > 0 Then xWriter.WriteAttributeString("depthCritical", (CD(i) * Ft2SvFt).ToString(UnitFormat))
				xWriter.WriteAttributeString("hglDown", (HGDN(i) * Ft2SvFt).ToString(UnitFormat))
				xWriter.WriteAttributeString("hglUp", (HGUP(i) * Ft2SvFt).ToString(UnitFormat))
				xWriter.WriteAttributeString("intensity", INLETI(i).ToString(UnitFormat))
				xWriter.WriteAttributeString("runoffCoeff", RC(i).ToString("0.00"))
				xWriter.WriteAttributeString("timeInlet", INTM(i).ToString("0"))
				xWriter.WriteEndElement()
				xWriter.WriteEndElement()

			Next
			' Closes Pipes and then the PipeNetwork; the next group starts right after line j.
			xWriter.WriteEndElement()
			xWriter.WriteEndElement()
			HKounter = j + 1
		Loop Until HKounter > LOP
		' Closes PipeNetworks and then the LandXML root, before WriteEndDocument.
		xWriter.WriteEndElement()
		xWriter.WriteEndElement()

		'Write the end tag for the root element
		xWriter.WriteEndDocument()

		'Close the XmlTextWriter to save the output to the file
		xWriter.Close()
		' DoEvents lets the form repaint before the modal message box.
		System.Windows.Forms.Application.DoEvents()
		MsgBox(String.Format(My.Resources.Resources._0__exported_successfully, OutFile), MsgBoxStyle.OkOnly, My.Resources.Resources.StormApp_Talvavan_Storm_Sewers_Extension)

	End Sub

	''' <summary>
	''' Edits the document that ApplyExportBut_ClickEvent loaded and saves it to OutFile. It changes
	''' only elements it can match to current lines: structs by INLID, outfall structs through an
	''' inflow invert on an outfall line's pipe, and pipes by LID. Only networks selected in List2
	''' are touched, and errors while editing are skipped, so elements lacking an expected attribute
	''' stay as they are. A pipe name with no matching LID stops the method before anything is
	''' saved.
	''' </summary>
	Private Sub ExportUpdate()

		Dim t As Object = String.Empty
		Dim i As Short
		Dim k As Short
		Dim X As Short
		EL1 = Nothing
		' The root is sought first among the document's top-level nodes and then under the
		' document element; if neither search finds it, the stored file name is cleared and
		' nothing is changed.
		For Each anyNode In xmlDoc.childNodes
			If anyNode.nodeName = "LandXML" Then
				EL1 = anyNode
				Exit For
			End If
		Next
		If EL1 Is Nothing Then
			For Each anyNode In xmlDoc.documentElement.childNodes
				EL1 = anyNode.selectSingleNode("LandXML")
			Next anyNode
		End If
		If EL1 Is Nothing Then
			MsgBox("LandXML element not found.")
			XMLFileName = ""
			XMLFileTitle = ""
			Exit Sub
		End If
		' From here on, a failing getNamedItem or conversion only skips that statement, so a
		' missing attribute leaves the old value in the file.
		On Error Resume Next

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		For Each EL2 In EL1.childNodes

			Select Case EL2.tagName

				Case "Project"

					EL2.attributes.getNamedItem("name").text = ProjectName.Text
					EL2.attributes.getNamedItem("desc").text = Description.Text

				Case "Units"

					For Each EL3 In EL2.childNodes

						Select Case EL3.tagName
							Case "Imperial"
								EL3.attributes.getNamedItem("linearUnit").text = LinearUnitFoot
						End Select

					Next EL3

				Case "PipeNetworks"

					For Each EL3 In EL2.childNodes

						' Key in the same "tagName: name" form that ApplyExportBut_ClickEvent put
						' into List2, so only the selected networks are edited.
						At = EL3.tagName & ": " & EL3.attributes.getNamedItem("name").text

						For X = 0 To List2.Items.Count - 1
							If List2.GetSelected(X) = True And At = List2.Items(X).ToString Then

								For Each EL4 In EL3.childNodes
									Select Case EL4.tagName

										Case "Structs"

											For Each EL5 In EL4.childNodes
												Select Case EL5.tagName

													Case "Struct"

														' Structs are matched by structure id. On no match,
														' Txt stays empty and i ends at LOP + 1, and the
														' Invert scan below tests the struct as an outfall
														' instead.
														For i = 1 To LOP
															Txt = ""
															If INLID(i) = EL5.attributes.getNamedItem("name").text Then
																Txt = INLID(i)
																Exit For
															End If
														Next
														If Txt = vbNullString Then

															For Each EL6 In EL5.childNodes

																'first, must find the properly downstream structure that corresponds
																'to the dangling downstream pipe
																If EL6.tagName = "Invert" Then
																	' An inflow Invert whose refPipe is the LID of a
																	' line with DNSLN = 0 marks this struct as that
																	' line's outfall; i stays on that line for the
																	' update below.
																	For i = 1 To LOP
																		At = EL6.attributes.getNamedItem("flowDir").text
																		'To make this line an outfall, the Invert must be flagged as "in" to LID()
																		'and DNSLN() must be Zero
																		If EL6.attributes.getNamedItem("refPipe").text = LID(i) And At = "in" And DNSLN(i) = 0 Then
																			Txt = "Outfall"
																			Exit For
																		End If
																	Next i
																End If
																If Txt = "Outfall" Then
																	Exit For 'Now update this downstream structure
																End If
															Next EL6

															' The outfall struct takes the downstream values of
															' line i (GED, INVD and the downstream coordinates),
															' and every inflow invert on it is set to INVD(i).
															If Txt = "Outfall" Then
																EL6 = Nothing
																EL5.attributes.getNamedItem("elevRim").text = (GED(i) * Ft2SvFt).ToString(t)
																EL5.attributes.getNamedItem("elevSump").text = (INVD(i) * Ft2SvFt).ToString(t)
																For Each EL6 In EL5.childNodes
																	Select Case EL6.tagName
																		Case "CircStruct"
																			'nada
																		Case "InletStruct"
																			'nada
																		Case "OutletStruct"
																			'nada
																		Case "Connection"
																			'nada
																		Case "Center"
																			EL6.text = (YCRDD(i) * Ft2SvFt).ToString(t) & " " & (XCRDD(i) * Ft2SvFt).ToString(t)
																		Case "Invert"
																			At = EL6.attributes.getNamedItem("flowDir").text
																			If At = "in" Then
																				EL6.attributes.getNamedItem("elev").text = (INVD(i) * Ft2SvFt).ToString(t)
																			End If
																		Case "StructFlow"
																			'nada
																	End Select
																Next EL6
															End If

														Else
															'update a structure
															EL5.attributes.getNamedItem("elevRim").text = (GE(i) * Ft2SvFt).ToString(t)
															EL5.attributes.getNamedItem("elevSump").text = (INVU(i) * Ft2SvFt).ToString(t)

															For Each EL6 In EL5.childNodes
																Select Case EL6.tagName

																	Case "CircStruct"
																		EL6.attributes.getNamedItem("diameter").text = (StrLen(i) * XInchPerFt).ToString(UnitFormat)
																	Case "RectStruct"
																		EL6.attributes.getNamedItem("length").text = (StrLen(i) * Ft2SvFt).ToString(UnitFormat)
																		EL6.attributes.getNamedItem("width").text = (StrWid(i) * Ft2SvFt).ToString(UnitFormat)
																	Case "InletStruct"
																		'nada
																	Case "OutletStruct"
																		'nada
																	Case "Connection"
																		'nada
																	Case "Center"
																		EL6.text = (YCRD(i) * Ft2SvFt).ToString(t) & " " & (XCRD(i) * Ft2SvFt).ToString(t)
																	Case "Invert"
																		At = EL6.attributes.getNamedItem("flowDir").text
																		If At = "in" Then
																			' Inflow inverts are matched by refPipe against the
																			' LID of later lines only and take that line's
																			' downstream invert; any other invert takes INVU(i).
																			For k = i + 1 To LOP
																				If EL6.attributes.getNamedItem("refPipe").text = LID(k) Then
																					EL6.attributes.getNamedItem("elev").text = (INVD(k) * Ft2SvFt).ToString(t)
																				End If
																			Next k
																		Else
																			EL6.attributes.getNamedItem("elev").text = (INVU(i) * Ft2SvFt).ToString(t)
																		End If
																	Case "StructFlow"
																		'nada
																	Case "Feature"
																		If EL6.attributes.getNamedItem("code").text = "Inlet" Then
																			For Each EL7 In EL6.childNodes
																				At = EL7.attributes.getNamedItem("label").text
																				Select Case At
																					Case "Type"
																						EL7.attributes.getNamedItem("value").text = GetInletType(i)
																					Case "Location"
																						Select Case INLSAG(i)
																							Case 1
																								EL7.attributes.getNamedItem("value").text = "Sag"
																							Case Else
																								EL7.attributes.getNamedItem("value").text = "OnGrade"
																						End Select
																				End Select
																			Next EL7
																		End If
																End Select
															Next EL6
														End If
												End Select
											Next EL5

										Case "Pipes"

											For Each EL5 In EL4.childNodes
												Select Case EL5.tagName

													Case "Pipe"

														' Pipes must match a line's LID exactly; unlike
														' structs, there is no fallback.
														For i = 1 To LOP
															Txt = ""
															If LID(i) = EL5.attributes.getNamedItem("name").text Then
																Txt = LID(i)
																Exit For
															End If
														Next
														' Leaves without saving. The in-memory document
														' keeps the edits made so far until
														' ApplyExportBut_ClickEvent loads the target again.
														If Txt = vbNullString Then
															Msg = String.Format(My.Resources.Resources.Cannot_match_any_Line_s__to___0___Line_Ids_must_match_the_LandXML_Pipe_names_, EL5.attributes.getNamedItem("name").text)
															MsgBox(Msg, MsgBoxStyle.Critical, "Export Error")
															Me.Cursor = System.Windows.Forms.Cursors.Default
															On Error GoTo 0
															Exit Sub
														End If

														For Each EL6 In EL5.childNodes
															Select Case EL6.tagName

																' As in ExportNew, mannings lives on the shape
																' element.
																Case "CircPipe"
																	EL6.attributes.getNamedItem("diameter").text = (PRISE(i) * XInchPerFt).ToString(UnitFormat)
																	EL6.attributes.getNamedItem("mannings").text = NVC(i).ToString("0.000")
																Case "ElliPipe", "RectPipe"
																	EL6.attributes.getNamedItem("height").text = (PRISE(i) * Ft2SvFt).ToString(UnitFormat)
																	EL6.attributes.getNamedItem("span").text = (PSPAN(i) * Ft2SvFt).ToString(UnitFormat)
																	EL6.attributes.getNamedItem("mannings").text = NVC(i).ToString("0.000")
																Case "InletStruct"
																	'nada
																Case "PipeFlow"
																	' Each PipeFlow attribute is changed only if it
																	' already exists, since a missing one makes the
																	' statement fail and be skipped; a file without
																	' depthCritical stays without it.
																	EL6.attributes.getNamedItem("hglDown").text = (HGDN(i) * Ft2SvFt).ToString(UnitFormat)
																	EL6.attributes.getNamedItem("hglUp").text = (HGUP(i) * Ft2SvFt).ToString(UnitFormat)
																	EL6.attributes.getNamedItem("intensity").text = INLETI(i).ToString(UnitFormat)
																	EL6.attributes.getNamedItem("depthCritical").text = (CD(i) * Ft2SvFt).ToString(UnitFormat)
																	EL6.attributes.getNamedItem("areaCatchment").text = A(i).ToString(UnitFormat)
																	EL6.attributes.getNamedItem("runoffCoeff").text = RC(i).ToString("0.00")
																	EL6.attributes.getNamedItem("timeInlet").text = INTM(i).ToString("0.00")

															End Select
														Next EL6
												End Select
											Next EL5

									End Select
								Next EL4
							End If
						Next X

					Next EL3

			End Select

		Next EL2

		'save the LandXML file with the updates
		On Error GoTo ErrorHandler2
		' Saving switches to a real handler, so a write failure is reported instead of skipped.
		xmlDoc.save(OutFile)
		System.Windows.Forms.Application.DoEvents()
		MsgBox(OutFile & " saved successfully")
		Me.Cursor = System.Windows.Forms.Cursors.Default
		On Error GoTo 0
		Exit Sub
ErrorHandler2:
		Msg = "An error occurred exporting this XML file."
		MsgBox(Msg, MsgBoxStyle.Critical, "Export Error")
		Me.Cursor = System.Windows.Forms.Cursors.Default
		On Error GoTo 0

	End Sub

	''' <summary>
	''' Maps the inlet type name of structure US to the numeric code Process stores in INLTYPE. The
	''' names are those ImportDOM assigns (Manhole, Generic, None) or reads from a Feature Type
	''' property, and any unlisted name maps to 0, like Manhole.
	''' </summary>
	Private Function GetSInlet() As Short

		Select Case SInletType(US)
			Case "Manhole"
				GetSInlet = 0
			Case "Curb"
				GetSInlet = 1
			Case "Grate"
				GetSInlet = 2
			Case "Combination"
				GetSInlet = 3
			Case "Generic"
				GetSInlet = 4
			Case "OpenHeadwall"
				GetSInlet = 5
			Case "None"
				GetSInlet = 6
			Case "DropCurb"
				GetSInlet = 7
			Case "DropGrate"
				GetSInlet = 8
			Case Else
				GetSInlet = 0
		End Select

	End Function


	''' <summary>
	''' Reads the selected parts of the loaded document into staging storage without touching
	''' existing lines. When CheckPipe is checked, Struct and Pipe elements of networks selected in
	''' List1 go into the S* and P* arrays; Line and Curve geometry from Parcels and Alignments goes
	''' into XMLL and XMLC when their boxes are checked. Both counts restart at zero on each call,
	''' and errors are skipped, so a missing attribute leaves that entry at its default.
	''' </summary>
	Private Sub ImportDOM()


		'initialize importDOM arrays
		S = 0 'number of structures is zero
		P = 0 'number of pipes is zero

		Dim i As Short
		Dim j As Short
		Dim k As Short
		Dim y As Short
		Dim XCM As Short = 0
		Dim XLM As Short = 0

		Dim St As String
		Dim xAx As Double
		Dim xAy As Double
		Dim xPx, xPy As Double



		'StoI arrays
		ReDim SId(S)
		ReDim SRimElev(S)
		ReDim SXCRD(S)
		ReDim SYCRD(S)
		ReDim SJLC(S)
		ReDim SInvertIn(3, S)
		ReDim SInletType(S)
		ReDim SLocation(S)
		ReDim StructShape(S)
		ReDim StructL(S)
		ReDim StructW(S)
		ReDim SInvertOut(S)
		ReDim SrefPipeIn(3, S)
		ReDim SrefPipeOut(S)

		'PtoD arrays
		ReDim PId(P)
		ReDim PrefStart(P)
		ReDim PrefEnd(P)
		ReDim XLType(P)
		ReDim XRise(P)
		ReDim XSpan(P)
		ReDim XNV(P)
		ReDim XA(P)
		ReDim XRC(P)
		ReDim XINTM(P)

		' Same root search as ExportUpdate; on failure, the cleared XMLFileName and XMLFileTitle
		' tell OK_Click to discard background geometry.
		EL1 = Nothing
		For Each anyNode In xmlDoc.childNodes
			If anyNode.nodeName = "LandXML" Then
				EL1 = anyNode
				Exit For
			End If
		Next

		If EL1 Is Nothing Then
			For Each anyNode In xmlDoc.documentElement.childNodes
				EL1 = anyNode.selectSingleNode("LandXML")
			Next anyNode
		End If

		If EL1 Is Nothing Then
			MsgBox("LandXML element not found.")
			XMLFileName = ""
			XMLFileTitle = ""
			Exit Sub
		End If

		On Error Resume Next
		For Each EL2 In EL1.childNodes

			Select Case EL2.tagName
				Case "Units"

					For Each EL3 In EL2.childNodes

						Select Case EL3.tagName
							Case "Imperial"
								' Only an Imperial element changes Ft2SvFt: a USSurveyFoot linear
								' unit, compared ignoring case, gives 0.999998, and any other unit
								' gives 1. Process divides by it.
								Ft2SvFt = CSng(IIf(EL3.attributes.getNamedItem("linearUnit").text.Equals("USSurveyFoot", StringComparison.InvariantCultureIgnoreCase), 0.999998, 1))
						End Select

					Next EL3

				Case "PipeNetworks"
					If CheckPipe.CheckState = System.Windows.Forms.CheckState.Checked Then

						For Each EL3 In EL2.childNodes

							At = EL3.tagName & ": " & EL3.attributes.getNamedItem("name").text

							For i = 0 To List1.Items.Count - 1
								If List1.GetSelected(i) = True And At = List1.Items(i).ToString Then

									For Each EL4 In EL3.childNodes
										Select Case EL4.tagName

											Case "Structs" 'PROCESS "Structs" MEMBER

												For Each EL5 In EL4.childNodes
													Select Case EL5.tagName

														Case "Struct"

															' Structures beyond Max are dropped: Exit For leaves
															' this network's struct list, and later networks hit
															' the same test at once.
															If S >= Max Then Exit For
															S = S + 1
															y = 0
															' Every staging array is grown to the new S; in the
															' two-dimensional arrays only the last (structure)
															' dimension may change, which is why the slot index
															' comes first.
															ReDim Preserve SId(S)
															ReDim Preserve SRimElev(S)
															ReDim Preserve SXCRD(S)
															ReDim Preserve SYCRD(S)
															ReDim Preserve SJLC(S)
															ReDim Preserve SInvertIn(3, S)
															ReDim Preserve SInvertOut(S)
															ReDim Preserve SrefPipeIn(3, S)
															ReDim Preserve SrefPipeOut(S)
															ReDim Preserve SInletType(S)
															ReDim Preserve SLocation(S)
															ReDim Preserve StructShape(S)
															ReDim Preserve StructL(S)
															ReDim Preserve StructW(S)

															SId(S) = EL5.attributes.getNamedItem("name").text
															SRimElev(S) = CSng(EL5.attributes.getNamedItem("elevRim").text)
															For Each EL6 In EL5.childNodes
																Select Case EL6.tagName
																	' The element type sets a default inlet type
																	' (Manhole, Generic with a sag location, or None);
																	' children are read in order, so a later Inlet
																	' Feature overrides it.
																	Case "CircStruct"
																		'set information for reference to input array
																		SInletType(S) = "Manhole"
																		StructShape(S) = StructureType.StormApp_Cir
																		StructL(S) = CSng(EL6.attributes.getNamedItem("diameter").text)
																		SJLC(S) = CSng(EL6.attributes.getNamedItem("lossCoeff").text)
																		StructW(S) = StructL(S)
																	Case "RectStruct"
																		'set information for reference to input array
																		SInletType(S) = "Generic"
																		SLocation(S) = "Sag"
																		StructShape(S) = StructureType.StormApp_Rect
																		StructL(S) = CSng(EL6.attributes.getNamedItem("length").text)
																		StructW(S) = CSng(EL6.attributes.getNamedItem("width").text)
																		SJLC(S) = CSng(EL6.attributes.getNamedItem("lossCoeff").text)
																	Case "InletStruct"
																		'nada
																	Case "Connection"
																		SInletType(S) = "None"
																	Case "Center"
																		'convert "yy xx" coordinate string to SXCRD() and SYCRD()
																		j = InStr(1, EL6.text, " ")
																		SXCRD(S) = HHVal(Mid(EL6.text, j))
																		SYCRD(S) = HHVal(Strings.Left(EL6.text, j - 1))
																	Case "Invert"
																		At = EL6.attributes.getNamedItem("flowDir").text
																		' Inverts flagged "in" fill slots 1-3 in order while
																		' y is below 3; every other Invert is stored as the
																		' outflow, and the last one read wins that slot.
																		If At = "in" And y < 3 Then
																			'allow to 3 references to incoming pipes
																			y = y + 1 'only allow three incoming pipes
																			SInvertIn(y, S) = CSng(EL6.attributes.getNamedItem("elev").text)
																			SrefPipeIn(y, S) = EL6.attributes.getNamedItem("refPipe").text
																		Else
																			SInvertOut(S) = CSng(EL6.attributes.getNamedItem("elev").text)
																			SrefPipeOut(S) = EL6.attributes.getNamedItem("refPipe").text
																		End If
																	Case "StructFlow"
																		'nada
																	Case "Feature"
																		If EL6.attributes.getNamedItem("code").text = "Inlet" Then
																			For Each EL7 In EL6.childNodes
																				At = EL7.attributes.getNamedItem("label").text
																				Select Case At
																					Case "Type"
																						SInletType(S) = EL7.attributes.getNamedItem("value").text
																					Case "Location"
																						SLocation(S) = EL7.attributes.getNamedItem("value").text

																				End Select
																			Next EL7
																		End If
																End Select
															Next EL6

													End Select
												Next EL5

											Case "Pipes"

												For Each EL5 In EL4.childNodes
													Select Case EL5.tagName

														Case "Pipe"

															' Pipes are capped at 250 in total across all
															' selected networks.
															If P >= 250 Then Exit For
															P = P + 1
															ReDim Preserve PId(P)
															ReDim Preserve PrefStart(P)
															ReDim Preserve PrefEnd(P)
															ReDim Preserve XLType(P)
															ReDim Preserve XRise(P)
															ReDim Preserve XSpan(P)
															ReDim Preserve XNV(P)
															ReDim Preserve XA(P)
															ReDim Preserve XRC(P)
															ReDim Preserve XINTM(P)
															PId(P) = EL5.attributes.getNamedItem("name").text
															PrefStart(P) = EL5.attributes.getNamedItem("refStart").text
															PrefEnd(P) = EL5.attributes.getNamedItem("refEnd").text

															For Each EL6 In EL5.childNodes
																Select Case EL6.tagName
																	Case "CircPipe"
																		' Rise and span stay in the file's units (diameter
																		' units for circular pipes, linear units otherwise);
																		' Process converts them.
																		XLType(P) = "Cir"
																		XRise(P) = CSng(EL6.attributes.getNamedItem("diameter").text)
																		XSpan(P) = XRise(P)
																		XNV(P) = CSng(EL6.attributes.getNamedItem("mannings").text)
																	Case "ElliPipe"
																		XLType(P) = "Ell"
																		XRise(P) = CSng(EL6.attributes.getNamedItem("height").text)
																		XSpan(P) = CSng(EL6.attributes.getNamedItem("span").text)
																		XNV(P) = CSng(EL6.attributes.getNamedItem("mannings").text)

																	Case "RectPipe"
																		XLType(P) = "Box"
																		XRise(P) = CSng(EL6.attributes.getNamedItem("height").text)
																		XSpan(P) = CSng(EL6.attributes.getNamedItem("span").text)
																		XNV(P) = CSng(EL6.attributes.getNamedItem("mannings").text)
																	Case "InletStruct"
																		'nada
																	Case "PipeFlow"
																		XA(P) = CSng(EL6.attributes.getNamedItem("areaCatchment").text)
																		XRC(P) = CSng(EL6.attributes.getNamedItem("runoffCoeff").text)
																		XINTM(P) = CSng(EL6.attributes.getNamedItem("timeInlet").text)
																End Select
															Next EL6

													End Select
												Next EL5
										End Select
									Next EL4
								End If
							Next i
						Next EL3
					End If

				' Parcel and alignment geometry share the same line and curve counters, so both
				' land in one XMLL and one XMLC array starting at index 1; the first ReDim
				' Preserve cuts off entries left past that index by an earlier import.
				Case "Parcels" 'PROCESS PARCEL AS A BACKGROUND FEATURE
					If CheckParcels.CheckState = System.Windows.Forms.CheckState.Checked Then
						For Each EL3 In EL2.childNodes
							For Each EL4 In EL3.childNodes
								If EL4.tagName = "CoordGeom" Then
									For Each EL5 In EL4.childNodes
										Select Case EL5.tagName
											Case "Line"
												XLM = XLM + 1
												' XMLL rows 1-4 hold the start X, start Y, end X and
												' end Y of each segment.
												ReDim Preserve XMLL(4, XLM)
												For Each EL6 In EL5.childNodes
													Select Case EL6.tagName
														Case "Start"
															'convert "yy xx" coordinate string to XMLL()
															k = InStr(1, EL6.text, " ")
															XMLL(1, XLM) = HHVal(Mid(EL6.text, k))
															XMLL(2, XLM) = HHVal(Strings.Left(EL6.text, k - 1))
														Case "End"
															'convert "yy xx" coordinate string to XMLL()
															k = InStr(1, EL6.text, " ")
															XMLL(3, XLM) = HHVal(Mid(EL6.text, k))
															XMLL(4, XLM) = HHVal(Strings.Left(EL6.text, k - 1))

													End Select
												Next EL6

											Case "Curve"

												XCM = XCM + 1
												' XMLC rows 1-2 hold the center X and Y, row 3 the
												' radius, and rows 4-5 the start and end angles in
												' radians, computed below from the Start and End
												' points.
												ReDim Preserve XMLC(5, XCM)
												St = EL5.attributes.getNamedItem("rot").text
												XMLC(3, XCM) = CSng(EL5.attributes.getNamedItem("radius").text)
												For Each EL6 In EL5.childNodes
													Select Case EL6.tagName
														Case "Start"
															'convert to xAx and xay 
															k = InStr(1, EL6.text, " ")
															xAx = HHVal(Mid(EL6.text, k))
															xAy = HHVal(Strings.Left(EL6.text, k - 1))
														Case "Center"
															'convert to XMLC() center string
															k = InStr(1, EL6.text, " ")
															XMLC(1, XCM) = HHVal(Mid(EL6.text, k))
															XMLC(2, XCM) = HHVal(Strings.Left(EL6.text, k - 1))
														Case "End"
															k = InStr(1, EL6.text, " ")
															xPx = HHVal(Mid(EL6.text, k))
															xPy = HHVal(Strings.Left(EL6.text, k - 1))

													End Select

												Next EL6
												'convert the values in each array into angles
												DY = xAy - XMLC(2, XCM)
												dx = xAx - XMLC(1, XCM)
												If dx = 0 Then
													XMLC(4, XCM) = PI / 2
												Else
													XMLC(4, XCM) = Abs(Math.Atan(DY / dx))
												End If
												Select Case Sign(DY)
													Case -1, 0
														If dx < 0 Then
															XMLC(4, XCM) = XMLC(4, XCM) + PI
														Else
															XMLC(4, XCM) = 2 * PI - XMLC(4, XCM)
														End If
													Case 1
														If dx < 0 Then XMLC(4, XCM) = PI - XMLC(4, XCM)
												End Select

												' Same conversion for the end point, into row 5.
												DY = xPy - XMLC(2, XCM)
												dx = xPx - XMLC(1, XCM)
												If dx = 0 Then
													XMLC(5, XCM) = PI / 2
												Else
													XMLC(5, XCM) = Abs(Math.Atan(DY / dx))
												End If
												Select Case Sign(DY)
													Case -1, 0
														If dx < 0 Then
															XMLC(5, XCM) = XMLC(5, XCM) + PI
														Else
															XMLC(5, XCM) = 2 * PI - XMLC(5, XCM)
														End If
													Case 1
														If dx < 0 Then XMLC(5, XCM) = PI - XMLC(5, XCM)
												End Select

												' A clockwise arc from start to end covers the same
												' points as a counterclockwise arc from end to
												' start, so the swap makes every stored arc run
												' counterclockwise from row 4 to row 5.
												If St = "cw" Then
													dx = XMLC(4, XCM)
													XMLC(4, XCM) = XMLC(5, XCM)
													XMLC(5, XCM) = dx
												End If
										End Select
									Next EL5

								End If
							Next EL4
						Next EL3

					End If

				' Alignment geometry is read exactly as parcel geometry above and appended to the
				' same arrays.
				Case "Alignments"
					If CheckAlign.CheckState = System.Windows.Forms.CheckState.Checked Then

						For Each EL3 In EL2.childNodes
							For Each EL4 In EL3.childNodes
								If EL4.tagName = "CoordGeom" Then
									For Each EL5 In EL4.childNodes
										Select Case EL5.tagName
											Case "Line"
												XLM = XLM + 1
												ReDim Preserve XMLL(4, XLM)
												For Each EL6 In EL5.childNodes
													Select Case EL6.tagName
														Case "Start"
															'convert "yy xx" coordinate string to XMLL()
															k = InStr(1, EL6.text, " ")
															XMLL(1, XLM) = HHVal(Mid(EL6.text, k))
															XMLL(2, XLM) = HHVal(Strings.Left(EL6.text, k - 1))
														Case "End"
															'convert "yy xx" coordinate string to XMLL()
															k = InStr(1, EL6.text, " ")
															XMLL(3, XLM) = HHVal(Mid(EL6.text, k))
															XMLL(4, XLM) = HHVal(Strings.Left(EL6.text, k - 1))
													End Select
												Next EL6

											Case "Curve"
												XCM = XCM + 1
												ReDim Preserve XMLC(5, XCM)
												St = EL5.attributes.getNamedItem("rot").text
												XMLC(3, XCM) = CSng(EL5.attributes.getNamedItem("radius").text)
												For Each EL6 In EL5.childNodes
													Select Case EL6.tagName
														Case "Start"
															'convert to xAx and xay 
															k = InStr(1, EL6.text, " ")
															xAx = HHVal(Mid(EL6.text, k))
															xAy = HHVal(Strings.Left(EL6.text, k - 1))
														Case "Center"
															'convert to XMLC() center string
															k = InStr(1, EL6.text, " ")
															XMLC(1, XCM) = HHVal(Mid(EL6.text, k))
															XMLC(2, XCM) = HHVal(Strings.Left(EL6.text, k - 1))
														Case "End"
															k = InStr(1, EL6.text, " ")
															xPx = HHVal(Mid(EL6.text, k))
															xPy = HHVal(Strings.Left(EL6.text, k - 1))
													End Select
												Next EL6
												'convert the values in each array into angles
												DY = xAy - XMLC(2, XCM)
												dx = xAx - XMLC(1, XCM)
												If dx = 0 Then
													XMLC(4, XCM) = PI / 2
												Else
													XMLC(4, XCM) = Abs(Math.Atan(DY / dx))
												End If
												Select Case Sign(DY)
													Case -1, 0
														If dx < 0 Then
															XMLC(4, XCM) = XMLC(4, XCM) + PI
														Else
															XMLC(4, XCM) = 2 * PI - XMLC(4, XCM)
														End If
													Case 1
														If dx < 0 Then XMLC(4, XCM) = PI - XMLC(4, XCM)
												End Select
												DY = xPy - XMLC(2, XCM)
												dx = xPx - XMLC(1, XCM)
												If dx = 0 Then
													XMLC(5, XCM) = PI / 2
												Else
													XMLC(5, XCM) = Abs(Math.Atan(DY / dx))
												End If
												Select Case Sign(DY)
													Case -1, 0
														If dx < 0 Then
															XMLC(5, XCM) = XMLC(5, XCM) + PI
														Else
															XMLC(5, XCM) = 2 * PI - XMLC(5, XCM)
														End If
													Case 1
														If dx < 0 Then XMLC(5, XCM) = PI - XMLC(5, XCM)
												End Select
												If St = "cw" Then
													dx = XMLC(4, XCM)
													XMLC(4, XCM) = XMLC(5, XCM)
													XMLC(5, XCM) = dx
												End If
										End Select
									Next EL5

								End If
							Next EL4
						Next EL3


					End If
			End Select
		Next EL2
		On Error GoTo 0

	End Sub

	''' <summary>
	''' Turns the staged structures and pipes into new lines h+1..LOP, where h is the line count
	''' before import, by walking the pipe graph upstream from each outfall. A first pass merges
	''' coincident structures, a second counts net connections per structure, and the main loop
	''' assigns one pipe per line slot, backtracking downstream when a branch is exhausted. It then
	''' computes bearings and deflection angles, calls RenumberMe on misordered networks and sets
	''' label midpoints. Any error rolls LOP back to h.
	''' </summary>
	Private Sub Process()
		Dim PipeError As Boolean
		Dim i, j, K, m, h, k2, d1 As Short
		Dim JId As String

		'h = pre-import LOP
		h = LOP

		' One new line per staged pipe; the arrays below are grown to the new LOP while keeping
		' the existing lines.
		LOP = LOP + P

		ReDim Used(P)
		'find all outfalls of structures
		OutFallUsed = New Boolean(S) {}

		'BEARING():
		ReDim Preserve BEARING(LOP)
		'PIPE-FLOW():
		ReDim Preserve XCRD(LOP)
		ReDim Preserve YCRD(LOP)
		ReDim Preserve XCRDD(LOP)
		ReDim Preserve YCRDD(LOP)
		'PIPEPLOT ARRAYS:
		ReDim Preserve LXC(LOP)
		ReDim Preserve LYC(LOP)

		Dim YCRDDy, XCRDDx As Double
		Dim BeginStation As String = ""
		'Process each structure to see if there is a downstream and upstream element
		On Error GoTo ErrorHandler
		' Merge pass: a structure with no outflow pipe at the same coordinates as a later
		' structure K is folded into K. Each unused pipe ending at it is marked used, re-pointed
		' to K and put in K's first free inflow slot with its invert. The structure then takes K's
		' name, outflow pipe, rim, loss value and outflow invert. JId keeps the old name, so later
		' pipes still match after the rename.
		For j = 1 To S
			If SrefPipeOut(j) = vbNullString Then
				JId = SId(j)
				For K = j + 1 To S
					If SXCRD(K) = SXCRD(j) And SYCRD(K) = SYCRD(j) And K <> j Then
						OutFallUsed(j) = True
						For i = 1 To P
							If PrefEnd(i) = JId And Used(i) = False Then
								Used(i) = True 'IMPORTED.
								PrefEnd(i) = SId(K)
								SId(j) = SId(K)
								For m = 1 To 3
									If SrefPipeIn(m, K) = vbNullString Then
										SrefPipeIn(m, K) = PId(i)
										SInvertIn(m, K) = SInvertIn(1, j)
										For d1 = 1 To 3
											If SrefPipeIn(d1, j) = PId(i) Then SInvertIn(m, K) = SInvertIn(d1, j)
										Next d1
										Exit For
									End If
								Next m
								SrefPipeOut(j) = SrefPipeOut(K)
								SRimElev(j) = SRimElev(K)
								SJLC(j) = SJLC(K)
								SInvertOut(j) = SInvertOut(K)
							End If
						Next i
					End If
				Next K
			End If
		Next j
		'We need to temporaryily set an unused Pipe Array flag to "true"
		ReDim Used(P)
		'Identify and develop the number of downstream starting pipes that end with this struct
		Dim Ending(S) As Short
		' Ending(j) is the absolute difference between the pipes ending and the pipes starting at
		' structure j. Example: two inflows and one outflow give 1, and a plain outfall with one
		' inflow and nothing out also gives 1. It limits how often a flagged structure is taken
		' again.
		For j = 1 To S
			For i = 1 To P
				If PrefEnd(i) = SId(j) Then 'structure and pipe are connected
					Ending(j) = Ending(j) + 1
				End If
				If PrefStart(i) = SId(j) Then 'structure and pipe are connected
					Ending(j) = Ending(j) - 1
				End If
			Next i
			Ending(j) = System.Math.Abs(Ending(j))
		Next j
		' Main loop, one line slot per pass. BeginStation holds the pipe just placed, and the next
		' structure taken is the one whose outflow pipe it is (its upstream end), so the walk goes
		' upstream; empty BeginStation means a structure with no outflow pipe, an outfall. A
		' structure not flagged in OutFallUsed is taken at once; a flagged one is taken only while
		' its Ending count is positive, each time spending one.
		For K = h + 1 To LOP
			For j = 1 To S
				If SrefPipeOut(j) = BeginStation Then
					If OutFallUsed(j) = True Then
						If Ending(j) > 0 Then
							Ending(j) = Ending(j) - 1
							Exit For
						End If
					Else
						Exit For
					End If
				End If
			Next j
			' A found structure (j <= S) supplies the coordinates and rim of the new line's
			' downstream end.
			If j <= S Then
				If BeginStation = vbNullString Then
					OutFallUsed(j) = True
					DNSLN(K) = 0
					DNINL(K) = DNSLN(K)
				End If
				XCRDD(K) = SXCRD(j) / Ft2SvFt
				YCRDD(K) = SYCRD(j) / Ft2SvFt
				GED(K) = SRimElev(j) / Ft2SvFt
				'determine if there are pipes starting with the outfall
				If BeginStation = vbNullString Then
					For i = 1 To P
						If PrefEnd(i) = SId(j) And Used(i) = False Then
							PipeError = False
							Exit For
						End If
					Next i
					If i > P Then
						For i = 1 To P
							If PrefStart(i) = SId(j) And Used(i) = False Then
								PipeError = True
								Exit For
							End If
						Next i
					End If
				End If
				' Takes the first unused pipe at this structure, by its end (or by its start when
				' reversed), and marks it used, so each staged pipe becomes at most one line.
				If PipeError = False Then
					For i = 1 To P
						If PrefEnd(i) = SId(j) And Used(i) = False Then
							Used(i) = True 'flag pipe entry into pipe array as processed.
							Exit For
						End If
					Next i
				Else
					For i = 1 To P
						If PrefStart(i) = SId(j) And Used(i) = False Then
							Used(i) = True 'flag pipe entry into pipe array as processed.
							Exit For
						End If
					Next i
				End If
				'if no stream elements remain to be processed against the structure
				If i <= P Then
					LID(K) = PId(i)
					For m = 1 To 3
						' The downstream invert comes from whichever inflow slot of this structure
						' names the pipe; if no slot does, INVD keeps its previous content.
						If SrefPipeIn(m, j) = PId(i) Then INVD(K) = SInvertIn(m, j) / Ft2SvFt
					Next m
					NVC(K) = XNV(i)
					' A zero Manning's value falls back to DPipeNv, and an unrecognized shape
					' falls back to circular.
					If NVC(K) = 0 Then NVC(K) = DPipeNv
					LTYPE(K) = EnumFuncs.StringToEnum(GetType(LineType), XLType(i), False)
					If LTYPE(K) <> LineType.StormApp_Cir And LTYPE(K) <> LineType.StormApp_Ell And LTYPE(K) <> LineType.StormApp_Box Then LTYPE(K) = LineType.StormApp_Cir
					' Circular diameters are in diameter units, so they are divided by XInchPerFt
					' (18 in / 12 = 1.5 ft); elliptical and box sizes are linear and are divided
					' by Ft2SvFt.
					If LTYPE(K) = LineType.StormApp_Cir Then
						PRISE(K) = XRise(i) / XInchPerFt
						PSPAN(K) = PRISE(K)
					Else
						PRISE(K) = XRise(i) / Ft2SvFt
						PSPAN(K) = XSpan(i) / Ft2SvFt
					End If
					A(K) = XA(i)
					RC(K) = XRC(i)
					INTM(K) = XINTM(i)
					' Downstream link: among the lines already created in this import, the one
					' whose upstream structure id equals this pipe's end (or start, when
					' reversed); the last match wins. An outfall line keeps the 0 set above.
					For d1 = h + 1 To K - 1
						If PipeError = False Then
							If PrefEnd(i) = INLID(d1) Then 'some code added here on 7/21/06.  two lines.
								DNSLN(K) = d1
								DNINL(K) = DNSLN(K)
							End If
						Else 'pipearray -- starting pipes
							If PrefStart(i) = INLID(d1) Then 'some code added here on 7/21/06.
								DNSLN(K) = d1
								DNINL(K) = DNSLN(K)
							End If
						End If
					Next d1
					' US becomes the structure whose outflow pipe is this pipe, which is the
					' line's upstream end; GetSInlet below reads SInletType(US).
					For US = 1 To S
						If SrefPipeOut(US) = PId(i) Then Exit For 'LOCATE STRUCTURE AT UPSTREAM END OF PIPE.
					Next US
					INLID(K) = SId(US)
					INVU(K) = SInvertOut(US) / Ft2SvFt
					XCRD(K) = SXCRD(US) / Ft2SvFt
					YCRD(K) = SYCRD(US) / Ft2SvFt
					GE(K) = SRimElev(US) / Ft2SvFt
					JL(K) = SJLC(US)
					' Length is the horizontal distance between the two ends, and slope is the
					' invert drop over that length. Example: upstream (100, 0) at 10.5 and
					' downstream (0, 0) at 10.0 give RLC = 100 and SLINV = 0.005.
					RLC(K) = (XCRD(K) - XCRDD(K)) ^ 2 + (YCRD(K) - YCRDD(K)) ^ 2
					RLC(K) = RLC(K) ^ 0.5
					SLINV(K) = (INVU(K) - INVD(K)) / RLC(K)

					'structures hgl information
					INLTYPE(K) = GetSInlet()
					StrType(K) = StructShape(US)
					Select Case StrType(K)
						Case StructureType.StormApp_Cir
							StrLen(K) = StructL(US) / XInchPerFt 'convert to feet for storme
							StrWid(K) = StrLen(K)
						Case StructureType.StormApp_Rect
							' Rectangular structure dimensions are linear, so they use Ft2SvFt
							' rather than XInchPerFt.
							StrLen(K) = StructL(US) / Ft2SvFt
							StrWid(K) = StructW(US) / Ft2SvFt
					End Select

					If SLocation(US) = "Sag" Then
						INLSAG(K) = 1
					Else
						INLSAG(K) = 0
					End If

					'set begingstation to flag next structure procession to end or start
					BeginStation = PId(i)
				Else
					' No unused pipe is left at this structure, so the walk backtracks. It finds
					' the structure that lists BeginStation as an inflow and takes the pipe
					' leaving it (arriving at it, when reversed) as the new BeginStation. It then
					' retries this slot, so the next pass searches that downstream structure for
					' remaining branches. If no such pipe exists, BeginStation is cleared so the
					' retry starts at the next outfall.
					m = 0
					For j = 1 To S
						For i = 1 To 3
							If SrefPipeIn(i, j) = BeginStation Then
								For k2 = 1 To P
									If PipeError = False Then
										If PrefStart(k2) = SId(j) Then
											BeginStation = PId(k2)
											K = K - 1
											Exit For
										End If
									Else
										If PrefEnd(k2) = SId(j) Then
											BeginStation = PId(k2)
											K = K - 1
											Exit For
										End If
									End If
								Next k2
								If k2 > P Then
									BeginStation = vbNullString
									K = K - 1
									m = 1
									Exit For
								Else
									m = 1
									Exit For
								End If
							End If
						Next i
						If m = 1 Then Exit For
					Next j
					' When no structure lists BeginStation as an inflow, the walk restarts at an
					' outfall without retrying the slot.
					If m = 0 Then BeginStation = vbNullString
					m = 0
				End If
			End If
		Next K

		'ANGLES BETWEEN STRUCTURES:
		For K = h + 1 To LOP
			XCRDDx = XCRD(K) - XCRDD(K)
			YCRDDy = YCRDD(K) - YCRD(K)
			If XCRDDx = 0 Or YCRDDy = 0 Then
				If XCRDDx = 0 Then
					Select Case YCRDDy
						Case Is > 0
							BEARING(K) = 90
						Case Is < 0
							BEARING(K) = -90
						Case Else
							BEARING(K) = 0
					End Select
				End If
				If YCRDDy = 0 Then
					If XCRDDx >= 0 Then
						BEARING(K) = 0
					Else
						BEARING(K) = 180
					End If
				End If
			Else
				BEARING(K) = System.Math.Atan(YCRDDy / XCRDDx) * 180 / (4 * System.Math.Atan(1))
			End If
			'correct the angle for quadrant location
			If XCRDDx < 0 And YCRDDy < 0 Then BEARING(K) = BEARING(K) - 180
			If XCRDDx < 0 And YCRDDy > 0 Then BEARING(K) = 180 + BEARING(K)
		Next K
		' Deflection from the bearing of the downstream line, wrapped into -180..180: 170 - (-170)
		' = 340 becomes -20.
		For K = h + 1 To LOP
			ANG(K) = BEARING(K) - BEARING(DNSLN(K))
			If ANG(K) > 180 Then
				ANG(K) = ANG(K) - 360
			ElseIf ANG(K) < -180 Then
				ANG(K) = ANG(K) + 360
			End If
		Next K

		'Renumber:
		k2 = 0
		' For each outfall line after the first, the first later line whose downstream index is
		' positive but below that outfall is passed to RenumberMe with the outfall index; at most
		' one line per outfall.
		For K = 2 To LOP
			If DNSLN(K) = 0 Then
				k2 = K
				For j = k2 + 1 To LOP
					If DNSLN(j) < k2 And DNSLN(j) > 0 Then
						Call RenumberMe(j, k2)
						Exit For
					End If
				Next j
			End If
		Next K
		' Midpoint of every line, not just the imported ones: XCRD 100 and XCRDD 0 give LXC 50.
		For K = 1 To LOP
			LXC(K) = XCRD(K) - (XCRD(K) - XCRDD(K)) * 0.5
			LYC(K) = YCRD(K) - (YCRD(K) - YCRDD(K)) * 0.5
		Next K

		K = LOP
		Exit Sub
		'End of our list processing
ErrorHandler:
		' On any error the import is rolled back by count: LOP returns to h, the staging counts go
		' to zero, the grown arrays are truncated back to h, and the form is reset. Values already
		' written past h in other line arrays stay, but lie beyond LOP.
		Msg = "An error occurred processing this XML Import."
		MsgBox(Msg, MsgBoxStyle.Critical, "Import Error")
		Me.Cursor = System.Windows.Forms.Cursors.Default
		On Error GoTo 0
		LOP = h
		K = LOP
		P = 0
		S = 0
		ReDim Used(P)
		OutFallUsed = New Boolean(S) {}

		'BEARING():
		ReDim Preserve BEARING(LOP)
		'PIPE-FLOW():
		ReDim Preserve XCRD(LOP)
		ReDim Preserve YCRD(LOP)
		ReDim Preserve XCRDD(LOP)
		ReDim Preserve YCRDD(LOP)
		'PIPEPLOT ARRAYS:
		ReDim Preserve LXC(LOP)
		ReDim Preserve LYC(LOP)
		Call XMLImport_Activated()

	End Sub
	''' <summary>
	''' Finds the bounding box of the background segments in XMLL, using columns 1 and 3 for X and
	''' columns 2 and 4 for Y. Maxima start at 0, minima at 100000000, and index 0 is skipped. Curve
	''' data in XMLC does not enter the extents.
	''' </summary>
	Private Sub ProcessBackGround()
		Dim L As Integer
		'FIND EXTENTS OF BACKGROUND DRAWING:
		XMLMaxX = 0
		XMLMaxY = 0
		XMLMinX = 100000000.0#
		XMLMinY = 100000000.0#
		For L = 1 To UBound(XMLL, 2)
			If XMLL(1, L) > XMLMaxX Then XMLMaxX = XMLL(1, L)
			If XMLL(3, L) > XMLMaxX Then XMLMaxX = XMLL(3, L)
			If XMLL(1, L) < XMLMinX Then XMLMinX = XMLL(1, L)
			If XMLL(3, L) < XMLMinX Then XMLMinX = XMLL(3, L)

			If XMLL(2, L) > XMLMaxY Then XMLMaxY = XMLL(2, L)
			If XMLL(4, L) > XMLMaxY Then XMLMaxY = XMLL(4, L)
			If XMLL(2, L) < XMLMinY Then XMLMinY = XMLL(2, L)
			If XMLL(4, L) < XMLMinY Then XMLMinY = XMLL(4, L)
		Next
	End Sub

	''' <summary>
	''' Loads the import source named in FileText into xmlDoc and fills the import tab with the
	''' project name and description. It checks the file's units against GoMetric, sets the
	''' diameter-unit factor, adds a List1 entry with a pipe count for each storm network, and
	''' counts parcels and alignments. The pipe, parcel and alignment check boxes are enabled only
	''' when their counts are positive.
	''' </summary>
	Private Sub APPLYBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles APPLYBUT.Click
		Dim i As Short
		Dim k As Short
		Dim NoParcels As Short = 0
		Dim NoAlignments As Short = 0
		Dim NoPipesTotal As Short = 0
		Dim S As String

		ReDim NoPipes(0)

		List1.Items.Clear()
		PipePanel.Text = "0"
		ParcelPanel.Text = "0"
		AlignPanel.Text = "0"
		DescriptionPanel.Text = ""
		ProjectPanel.Text = ""

		XMLFileName = FileText.Text
		' The file title is the text after the last slash or backslash, so "C:\data\site.xml"
		' gives "site.xml"; a name with no separator leaves XMLFileTitle unchanged.
		For i = Len(XMLFileName) To 1 Step -1
			S = Mid(XMLFileName, i, 1)
			If S = "/" Or S = "\" Then
				XMLFileTitle = Strings.Right(XMLFileName, Len(XMLFileName) - i)
				Exit For
			End If
		Next i

		On Error GoTo OpeningError
		' The load is synchronous, so parseError is final when checked; external references are
		' not fetched.
		xmlDoc.async = False
		xmlDoc.resolveExternals = False
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		xmlDoc.load(XMLFileName)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		If xmlDoc.parseError.errorCode Then
			S = (String.Format("Error on line {0}{1}{2} - {3}", xmlDoc.parseError.line & vbNewLine, xmlDoc.parseError.srcText & vbNewLine, Space(xmlDoc.parseError.linepos), xmlDoc.parseError.reason))
			MsgBox(S)
			Exit Sub
		End If
		EL1 = Nothing
		For Each anyNode In xmlDoc.childNodes
			If anyNode.nodeName = "LandXML" Then
				EL1 = anyNode
				Exit For
			End If
		Next
		If EL1 Is Nothing Then
			For Each anyNode In xmlDoc.documentElement.childNodes
				EL1 = anyNode.selectSingleNode("LandXML")
			Next anyNode
		End If
		If EL1 Is Nothing Then
			MsgBox("LandXML element not found.")
			XMLFileName = ""
			XMLFileTitle = ""
			Exit Sub
		End If
		For Each EL2 In EL1.childNodes
			Select Case EL2.tagName

				Case "Project"

					ProjectPanel.Text = EL2.attributes.getNamedItem("name").text
					' A missing desc attribute is tolerated; the error handler is restored right
					' after.
					On Error Resume Next
					DescriptionPanel.Text = EL2.attributes.getNamedItem("desc").text
					On Error GoTo OpeningError

				Case "Units"

					For Each EL3 In EL2.childNodes

						Select Case EL3.tagName
							' Imperial units are refused under SI settings, and any other Units
							' child is refused under US Customary; both cases reset the form
							' through XMLImport_Activated and stop.
							Case "Imperial"
								If GoMetric = True Then
									Msg = My.Resources.Resources.XMLImport_ChangeUnit2USCustomary
									MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.Resources.StormApp_Incompatible_Units)
									Call XMLImport_Activated()
									Exit Sub

								End If
							Case Else
								If GoMetric = False Then
									Msg = My.Resources.Resources.XMLImport_ChangeUnit2SI
									MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.Resources.StormApp_Incompatible_Units)
									Call XMLImport_Activated()
									Exit Sub

								End If
						End Select

						XDiaUnit = ""
						On Error Resume Next
						XDiaUnit = EL3.attributes.getNamedItem("diameterUnit").text
						On Error GoTo OpeningError

						' Diameter unit to XInchPerFt: inch 12, centimeter 100, millimeter 1000,
						' foot and meter 1. A blank unit picks inch or millimeter from GoMetric,
						' and any other value leaves XInchPerFt as it was.
						Select Case XDiaUnit

							Case ""
								If GoMetric = False Then
									XDiaUnit = "inch"
									XInchPerFt = 12
								Else
									XDiaUnit = "millimeter"
									XInchPerFt = 1000
								End If
							Case "inch"
								XInchPerFt = 12
							Case "foot"
								XInchPerFt = 1
							Case "meter"
								XInchPerFt = 1
							Case "centimeter"
								XInchPerFt = 100
							Case "millimeter"
								XInchPerFt = 1000
						End Select
					Next EL3

				Case "PipeNetworks"

					For Each EL3 In EL2.childNodes

						' Only storm networks are listed. The entry text "tagName: name" is the
						' key ImportDOM compares against, so both must keep the same form.
						If EL3.attributes.getNamedItem("pipeNetType").text = "storm" Then
							List1.Items.Add((EL3.tagName & ": " & EL3.attributes.getNamedItem("name").text))

							k = 0
							For Each EL4 In EL3.childNodes
								Select Case EL4.tagName

									Case "Pipes"

										For Each EL5 In EL4.childNodes
											Select Case EL5.tagName
												Case "Pipe"
													k = k + 1
											End Select
										Next EL5

								End Select
							Next EL4

							' NoPipes is grown after each Add, so NoPipes(index) holds the pipe
							' count of the List1 item at that index.
							ReDim Preserve NoPipes(List1.Items.Count)
							NoPipes(List1.Items.Count - 1) = k
							NoPipesTotal = NoPipesTotal + k

						End If

					Next EL3

				Case "Parcels"

					For Each EL3 In EL2.childNodes

						If EL3.nodeName = "Parcel" Then
							NoParcels = NoParcels + 1
							ParcelPanel.Text = NoParcels.ToString("0")
						End If
					Next EL3

				Case "Alignments"

					For Each EL3 In EL2.childNodes

						If EL3.nodeName = "Alignment" Then
							NoAlignments = NoAlignments + 1
							AlignPanel.Text = NoAlignments.ToString("0")
						End If
					Next EL3

			End Select

		Next EL2

		System.Windows.Forms.Application.DoEvents()
		MsgBox("XML file opened successfully")

		ToFileText.Text = XMLFileName
		OK.Enabled = True

		If NoParcels > 0 Then
			CheckParcels.Enabled = True
		Else
			CheckParcels.Enabled = False
		End If

		If NoAlignments > 0 Then
			CheckAlign.Enabled = True
		Else
			CheckAlign.Enabled = False
		End If

		If NoPipesTotal > 0 Then
			CheckPipe.Enabled = True
		Else
			CheckPipe.Enabled = False
		End If

		On Error GoTo 0
		Exit Sub

OpeningError:
		MsgBox("XML file could not be opened successfully")
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' Loads the export target named in ToFileText into xmlDoc for ExportUpdate and lists its storm
	''' networks in List2, using the same "tagName: name" key that ExportUpdate matches. Project
	''' fields are copied into the editable boxes so they are written back unchanged unless edited.
	''' When the file has no storm network, List2 gets a single "Append" entry, which matches no
	''' network key.
	''' </summary>
	Private Sub ApplyExportBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ApplyExportBut.Click
		Dim S As String
		Dim fName As String
		Dim NoPipeNetworks As Short = 0
		List2.Items.Clear()
		fName = ToFileText.Text

		ProjectName.Text = ""
		Description.Text = ""

		xmlDoc.async = False
		xmlDoc.resolveExternals = False
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		xmlDoc.load(fName)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		If xmlDoc.parseError.errorCode Then
			S = (String.Format(My.Resources.Resources.Error_on_line__0__1__2_____3_, xmlDoc.parseError.line & vbNewLine, xmlDoc.parseError.srcText & vbNewLine, Space(xmlDoc.parseError.linepos), xmlDoc.parseError.reason))
			MsgBox(S)
			On Error GoTo 0

			Exit Sub
		End If
		EL1 = Nothing
		For Each anyNode In xmlDoc.childNodes
			If anyNode.nodeName = "LandXML" Then
				EL1 = anyNode
				Exit For
			End If
		Next
		If EL1 Is Nothing Then
			For Each anyNode In xmlDoc.documentElement.childNodes
				EL1 = anyNode.selectSingleNode("LandXML")
			Next anyNode
		End If
		If EL1 Is Nothing Then
			MsgBox("LandXML element not found.")
			XMLFileName = ""
			XMLFileTitle = ""
			On Error GoTo 0

			Exit Sub
		End If
		For Each EL2 In EL1.childNodes

			Select Case EL2.tagName

				Case "Project"

					ProjectName.Text = EL2.attributes.getNamedItem("name").text
					' Errors are skipped from here to the end of the method, not just for the
					' description.
					On Error Resume Next
					Description.Text = EL2.attributes.getNamedItem("desc").text
					If Description.Text = vbNullString Then Description.Text = "No description"

				Case "Units"

					For Each EL3 In EL2.childNodes

						Select Case EL3.tagName
							Case "Imperial"
								If GoMetric = True Then
									Msg = "LandXML units are English. Please change your units to US Customary at the Options strMENU."
									MsgBox(Msg, MsgBoxStyle.Critical, "Incompatible Units")
									Call XMLImport_Activated()
									On Error GoTo 0
									Exit Sub

								End If
							Case Else
								If GoMetric = False Then
									Msg = "LandXML units are Metric. Please change your units to SI at the Options strMENU."
									MsgBox(Msg, MsgBoxStyle.Critical, "Incompatible Units")
									Call XMLImport_Activated()
									On Error GoTo 0
									Exit Sub

								End If
						End Select

						XDiaUnit = ""
						On Error Resume Next
						XDiaUnit = EL3.attributes.getNamedItem("diameterUnit").text
						Select Case XDiaUnit
							Case ""
								If GoMetric = False Then
									XDiaUnit = "inch"
									XInchPerFt = 12
								Else
									XDiaUnit = "millimeter"
									XInchPerFt = 1000
								End If
							Case "inch"
								XInchPerFt = 12
							Case "foot", "meter"
								XInchPerFt = 1
							Case "centimeter"
								XInchPerFt = 100
							Case "millimeter"
								XInchPerFt = 1000
						End Select

					Next EL3

				Case "PipeNetworks"

					For Each EL3 In EL2.childNodes

						If EL3.attributes.getNamedItem("pipeNetType").text = "storm" Then
							List2.Items.Add((EL3.tagName & ": " & EL3.attributes.getNamedItem("name").text))

							NoPipeNetworks = NoPipeNetworks + 1

						End If

					Next EL3

			End Select

		Next EL2

		System.Windows.Forms.Application.DoEvents()
		MsgBox("XML file opened successfully")
		OK.Enabled = True

		If NoPipeNetworks <= 0 Then
			List2.Items.Add("Append")
			Exit Sub
		End If

		On Error GoTo 0

	End Sub

	''' <summary>
	''' Switches between writing a new file and updating an existing one. For a new file, List2 is
	''' filled for display only, with one entry per outfall group found the same way ExportNew
	''' groups lines, and the project boxes are cleared. Otherwise the target-file controls are
	''' re-enabled, and OK stays disabled until a target is loaded.
	''' </summary>
	Private Sub AsNewOption_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AsNewOption.CheckedChanged
		If AsNewOption.Checked = True Then
			ApplyExportBut.Enabled = False
			ToFileText.Enabled = False
			_BrowseBut_1.Enabled = False
			OK.Enabled = True
			List2.Items.Clear()
			Dim j, i As Short
			i = 1
			Do
				j = i + 1
				For j = i + 1 To LOP
					If DNSLN(j) = 0 And j > i Then Exit For
				Next
				If j > LOP Then
					j = LOP
				Else
					j = j - 1
				End If
				List2.Items.Add((String.Format(My.Resources.Resources.PipeNetwork__Line_s___0__to__1_, i.ToString("0"), j.ToString("0"))))
				i = j + 1
			Loop Until i > LOP
			List2.Enabled = False
			ProjectName.Text = ""
			Description.Text = ""
			ProjectName.Focus()
		Else
			List2.Enabled = True
			List2.Items.Clear()
			ApplyExportBut.Enabled = True
			ToFileText.Enabled = True
			_BrowseBut_1.Enabled = True
			OK.Enabled = False
		End If
	End Sub

	Private Sub BrowseBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _BrowseBut_1.Click, _BrowseBut_0.Click
		' The index follows BrowseBut's order: 0 fills the import source box and 1 the export
		' target box. Setting either text fires its TextChanged handler, which disables OK until
		' the file is loaded again.
		Dim Index As Short = BrowseBut.IndexOf(CType(eventSender, System.Windows.Forms.Button))
		CMDialog1Open.FileName = ""
		On Error Resume Next
		CMDialog1Open.Title = "Open XML File"
		CMDialog1Open.FilterIndex = 1
		If CMDialog1Open.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
			Exit Sub
		End If
		If Err.Number = 32755 Then ' Canceling gives 32,755 error
			Exit Sub
		End If
		If CMDialog1Open.FileName = vbNullString Then
			Exit Sub
		End If
		Select Case Index
			Case 0
				FileText.Text = CMDialog1Open.FileName
			Case 1
				ToFileText.Text = CMDialog1Open.FileName
		End Select
		ProjectPanel.Text = ""
		DescriptionPanel.Text = ""
202:
		On Error GoTo 0
	End Sub

	''' <summary>
	''' Closes the dialog with a Cancel result, leaving lines and background data unchanged.
	''' </summary>
	Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCEL.Click
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub FileText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FileText.TextChanged
		' Editing the path means the loaded document no longer matches it, so OK waits for another
		' load.
		OK.Enabled = False
	End Sub

	''' <summary>
	''' Resets the dialog to its unloaded state; it is called on load, on tab change and after unit
	''' or parse failures. In SI mode the survey-foot box is cleared and disabled. On the export tab
	''' it re-runs AsNewOption_CheckedChanged to rebuild List2, and the final block enables the
	''' target-file controls unless a new file is being written.
	''' </summary>
	Private Sub XMLImport_Activated()
		OK.Enabled = False
		CheckPipe.Enabled = False
		CheckParcels.Enabled = False
		CheckAlign.Enabled = False
		If GoMetric = True Then
			CheckBox_IsSv.Checked = False
			CheckBox_IsSv.Enabled = False
		Else
			CheckBox_IsSv.Enabled = True
		End If
		List1.Items.Clear()
		ParcelPanel.Text = "0"
		AlignPanel.Text = "0"
		DescriptionPanel.Text = ""
		ProjectPanel.Text = ""
		BrowseBut(0).Enabled = True
		FileText.Enabled = True
		ProjectName.Text = ""
		Description.Text = ""
		Select Case SSTab1.SelectedIndex
			Case 0
				OK.Text = "Import"
			Case 1
				OK.Text = "Export..."
				AsNewOption_CheckedChanged(AsNewOption, New System.EventArgs())
		End Select
		If AsNewOption.Checked = True And SSTab1.SelectedIndex = 1 Then
			ApplyExportBut.Enabled = False
			ToFileText.Enabled = False
			BrowseBut(1).Enabled = False
			OK.Enabled = True
		Else
			ApplyExportBut.Enabled = True
			ToFileText.Enabled = True
			BrowseBut(1).Enabled = True
		End If
	End Sub

	Private Sub XMLImport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Centers the form on the primary screen, changing only its location.
		Me.SetBounds(CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2), CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2), 0, 0, System.Windows.Forms.BoundsSpecified.Location)
		Call XMLImport_Activated()
	End Sub

	Private Sub HelpBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HELPBUT.Click
		ShowHelp(Me.Handle, HelpTopic.StormWINDOW_IDD_DIALOG10)
	End Sub

	''' <summary>
	''' Totals NoPipes over the selected List1 entries for PipePanel, which relies on NoPipes being
	''' indexed like List1.Items.
	''' </summary>
	Private Sub List1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.SelectedIndexChanged
		Dim i As Short
		Dim k As Short
		k = 0
		For i = 0 To List1.Items.Count - 1
			If List1.GetSelected(i) Then
				k = k + NoPipes(i)
			End If
		Next i
		PipePanel.Text = k.ToString("0")
	End Sub

	''' <summary>
	''' On the import tab, OK stages the data, converts pipes only when CheckPipe is checked, and
	''' processes background geometry when the parcel or alignment counts are positive. On the
	''' export tab, it picks the output file and the survey-foot scaling, then writes a new file or
	''' updates the loaded one.
	''' </summary>
	Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
		Select Case SSTab1.SelectedIndex
			Case 0
				Call ImportDOM()
				If CheckPipe.CheckState = System.Windows.Forms.CheckState.Checked Then
					Call Process()
				End If
				If (CheckParcels.CheckState = System.Windows.Forms.CheckState.Checked And HHVal(ParcelPanel.Text) > 0) Or (CheckAlign.CheckState = System.Windows.Forms.CheckState.Checked And HHVal(AlignPanel.Text) > 0) Then
					Call ProcessBackGround()
					' An empty file name and title are what ImportDOM leaves when no LandXML root
					' was found, so the background arrays are emptied; otherwise the XML
					' background replaces any DXF background.
					If XMLFileName = vbNullString And XMLFileTitle = vbNullString Then
						ReDim XMLL(4, 0)
						ReDim XMLC(5, 0)
					Else
						DXFBackOn = False
						ReDim DXFL(5, 0)
						ReDim DXFA(6, 0)
						ReDim DXFLayer(0)
						ReDim DXFColor(0)
						XMLBackOn = True
					End If
				End If
				DialogResult = System.Windows.Forms.DialogResult.OK
				Me.Close()
			Case Else
				If LOP <= 0 Then
					MsgBox("Nothing to export.")
					Exit Sub
				End If
				CMDialog1Save.Title = "Save XML File"
				CMDialog1Save.FileName = ""
				On Error Resume Next
				CMDialog1Save.FilterIndex = 1
				If CMDialog1Save.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
					Exit Sub
				End If
				If Err.Number = 32755 Then ' Canceling gives 32,755 error
					Exit Sub
				End If
				If CMDialog1Save.FileName = vbNullString Then Exit Sub
				OutFile = CMDialog1Save.FileName

				' Survey-foot scaling applies only in US Customary mode with the box checked; both
				' export methods read Ft2SvFt and LinearUnitFoot.
				If Not GoMetric And CheckBox_IsSv.Checked Then
					Ft2SvFt = 0.999998
					LinearUnitFoot = "USSurveyFoot"
				Else
					Ft2SvFt = 1
					LinearUnitFoot = "foot"
				End If

				If AsNewOption.Checked Then
					Call ExportNew()
				Else
					Call ExportUpdate()
				End If
		End Select
202:
		On Error GoTo 0
	End Sub
	''' <summary>
	''' Any tab change resets the form through XMLImport_Activated, which also sets the OK caption
	''' for the new tab.
	''' </summary>
	Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
		Static PreviousTab As Short = SSTab1.SelectedIndex
		Call XMLImport_Activated()
		PreviousTab = SSTab1.SelectedIndex
	End Sub

	Private Sub ToFileText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToFileText.TextChanged
		OK.Enabled = False
	End Sub

	Private Sub UpdateOption_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UpdateOption.CheckedChanged
		' Calls the AsNewOption handler, so its Checked test picks which controls are enabled.
		If eventSender.Checked Then Call AsNewOption_CheckedChanged(AsNewOption, New System.EventArgs())
	End Sub
	''' <summary>
	''' Builds a CircStruct or RectStruct tag as text for the structure of line X. The circular
	''' diameter is scaled by XInchPerFt, the rectangular sizes are written as stored, and any other
	''' type gives an empty result.
	''' </summary>
	Public Function GetStructType(ByRef X As Short) As String

		Select Case StrType(X)

			Case StructureType.StormApp_Cir 'Circular Structure
				GetStructType = "<CircStruct diameter=""" & (StrLen(X) * XInchPerFt).ToString(UnitFormat) & """ lossCoeff=""" & JL(X).ToString("0.00") & """/>"
			Case StructureType.StormApp_Rect 'Rectangular Structure
				GetStructType = "<RectStruct length=""" & StrLen(X).ToString(UnitFormat) & """ width=""" & StrWid(X).ToString(UnitFormat) & """ lossCoeff=""" & JL(X).ToString("0.00") & """/>"
			Case Else
				GetStructType = vbNullString
		End Select

	End Function

End Class
