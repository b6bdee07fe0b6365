' Sets up the column layouts of the main form's two queue grids. grdQueueResults gets unbound
' columns addressed by literal names, and grdHRWFQueueResults gets columns bound to _dvHRWFQueue,
' each with a DataPropertyName equal to its column name. Each grid is built inside its own Try
' block with an empty Catch. A failure part way through leaves that grid with the columns added so
' far and skips its LoadGridSettings call, but the other grid is still built. A few columns are
' shown or hidden from runtime state: the server data type, a user security flag and the qcmbMode
' selection.
Imports TELTANORSystem.GUI.Controls

Imports TELTANORSystem.Shared.ClientTools
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.QSSNETBase.StaticFormData
Imports TELTANORSystem.SharedDataBase
Imports TELTANORSystem.Shared
Imports TELTANORSystem.TELTANORNetRestClients
Imports TELTANORSystem.RestCoreAPI
Imports TELTANORSystem.BaseDB

Imports TELTANORSystem.GUI.Classes
Imports TELTANORSystem.TELTANORNetBase.WebServiceController


Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	Implements TELTANORSystem.TELTANORNetBase.ITerminator


	'Grids formating functions

	Private Function FormatMainGrid() As String

		' An exception anywhere in this block stops the first grid's setup at that point, keeping
		' the columns already added, and skips LoadGridSettings for it; the empty Catch gives the
		' caller no sign of this.
		Try

			With Me.grdQueueResults
				' ReadOnly is turned off for the whole grid so that the checkbox column can be
				' edited; every other column is then locked one by one with its own ReadOnly =
				' True.
				.Editable = True
				.ReadOnly = False
				.RowHeadersWidth = 25
				.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

				' _CheckCol must be added first and then looked up with CCheckbox before it is
				' renamed to CHRWFCheckBox; after the rename only the CHRWFCheckBox name finds it,
				' so these lines cannot be reordered.
				.Columns.Add(_CheckCol)
				.Columns(CCheckbox).Name = CHRWFCheckBox
				.Columns(CCheckbox).HeaderText = ""
				.Columns(CHRWFCheckBox).Width = 25
				.Columns(CHRWFCheckBox).ReadOnly = False
				.Columns(CHRWFCheckBox).Visible = True
				.Columns(CHRWFCheckBox).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

				' Each column block follows the same pattern: add by name, then set header, width,
				' read-only, visibility and alignment. The name is the key used elsewhere to read
				' cells, and the header is only what the user sees.
				.Columns.Add("Se", "Se")
				.Columns("Se").HeaderText = "Se"
				.Columns("Se").Width = 25
				.Columns("Se").ReadOnly = True
				.Columns("Se").Visible = True
				.Columns("Se").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("Se").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns.Add("Req#", "Req#")
				.Columns("Req#").HeaderText = "Req#"
				.Columns("Req#").Width = 50
				.Columns("Req#").ReadOnly = True
				.Columns("Req#").Visible = True
				.Columns("Req#").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("Req#").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns.Add("Vendor", "Vendor")
				.Columns("Vendor").HeaderText = "Vendor"
				.Columns("Vendor").Width = 210
				.Columns("Vendor").ReadOnly = True
				.Columns("Vendor").Visible = True
				.Columns("Vendor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns("Vendor").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns.Add("Amount", "Amount")
				.Columns("Amount").HeaderText = "Amount"
				.Columns("Amount").Width = 70
				.Columns("Amount").ReadOnly = True
				.Columns("Amount").Visible = True
				.Columns("Amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
				.Columns("Amount").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("Date Added", "Date Added")
				.Columns("Date Added").HeaderText = "Date Added"
				.Columns("Date Added").Width = 70
				.Columns("Date Added").ReadOnly = True
				.Columns("Date Added").Visible = True
				.Columns("Date Added").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("Date Added").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("Del By", "Del By")
				.Columns("Del By").HeaderText = "Del By"
				.Columns("Del By").Width = 70
				.Columns("Del By").ReadOnly = True
				.Columns("Del By").Visible = True
				.Columns("Del By").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("Del By").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("Subt By", "Subt By")
				.Columns("Subt By").HeaderText = "Subt By"
				.Columns("Subt By").Width = 50
				.Columns("Subt By").ReadOnly = True
				.Columns("Subt By").Visible = True
				.Columns("Subt By").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("Subt By").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("Site", "Site")
				.Columns("Site").HeaderText = "Site"
				.Columns("Site").Width = 40
				.Columns("Site").ReadOnly = True
				.Columns("Site").Visible = True
				.Columns("Site").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("Site").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("Commodity", "Commodity")
				.Columns("Commodity").HeaderText = "Commodity"
				.Columns("Commodity").Width = 63
				.Columns("Commodity").ReadOnly = True
				.Columns("Commodity").Visible = True
				.Columns("Commodity").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("Commodity").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("PO", "PO")
				.Columns("PO").HeaderText = "PO"
				.Columns("PO").Width = 25
				.Columns("PO").ReadOnly = True
				.Columns("PO").Visible = True
				.Columns("PO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("PO").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				' In this grid the header differs from the name ("App Notes" for "NT", "RQ Notes"
				' for "RQ"), so code must look these columns up by "NT" and "RQ", not by the
				' header text.
				.Columns.Add("NT", "NT")
				.Columns("NT").HeaderText = "App Notes"
				.Columns("NT").Width = 45
				.Columns("NT").ReadOnly = True
				.Columns("NT").Visible = True
				.Columns("NT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("NT").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns.Add("RQ", "RQ")
				.Columns("RQ").HeaderText = "RQ Notes"
				.Columns("RQ").Width = 45
				.Columns("RQ").ReadOnly = True
				.Columns("RQ").Visible = True
				.Columns("RQ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("RQ").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns.Add("AT", "AT")
				.Columns("AT").HeaderText = "AT"
				.Columns("AT").Width = 45
				.Columns("AT").ReadOnly = True

				' AT is shown only when the trimmed ServerDataType equals "QDBI"; " QDBI " counts
				' because of Trim. If ServerDataType is Nothing, Trim throws, and the outer Catch
				' then leaves this grid without Q#, Key and every later column.
				If GLSocketProxy.ServerDataType.Trim = "QDBI" Then
					.Columns("AT").Visible = True
				Else
					.Columns("AT").Visible = False
				End If

				.Columns("AT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				' AT is the one column in this grid whose header is centred rather than
				' left-aligned, to match its centred cells.
				.Columns("AT").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

				.Columns.Add("Q#", "Q#")
				.Columns("Q#").HeaderText = "Q#"
				.Columns("Q#").Width = 25
				.Columns("Q#").ReadOnly = True
				.Columns("Q#").Visible = True
				.Columns("Q#").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("Q#").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				' Key and RefFlag are hidden but still present, so their cell values can be read
				' from each row while the user never sees them.
				.Columns.Add("Key", "Key")
				.Columns("Key").HeaderText = "Key"
				.Columns("Key").Width = 25
				.Columns("Key").ReadOnly = True
				.Columns("Key").Visible = False
				.Columns("Key").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("Key").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns.Add("RefFlag", "RefFlag")
				.Columns("RefFlag").HeaderText = "RefFlag"
				.Columns("RefFlag").Width = 25
				.Columns("RefFlag").ReadOnly = True
				.Columns("RefFlag").Visible = False
				.Columns("RefFlag").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("RefFlag").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				' The queue column is keyed by the constant CHRWFQueue, which the second grid also
				' uses, so a lookup by CHRWFQueue works against either grid.
				.Columns.Add(CHRWFQueue, CHRWFQueue)
				.Columns(CHRWFQueue).HeaderText = "Queue Name"
				.Columns(CHRWFQueue).Width = 200
				.Columns(CHRWFQueue).ReadOnly = True
				.Columns(CHRWFQueue).Visible = True
				.Columns(CHRWFQueue).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns(CHRWFQueue).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns.Add("Notes", "Notes")
				.Columns("Notes").HeaderText = "Special Notes"
				.Columns("Notes").Width = 200
				.Columns("Notes").ReadOnly = True

				' Special Notes is shown only when the current user's MustChangeOnRefer flag is
				' set; otherwise it is hidden but still exists.
				If _UsersecRQRQMG.MustChangeOnRefer Then
					.Columns("Notes").Visible = True
				Else
					.Columns("Notes").Visible = False
				End If

				.Columns("Notes").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns("Notes").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				' ReqWOAcct and CanAppWOAcct are hidden flag columns; their 10-pixel width only
				' matters if they are ever made visible.
				.Columns.Add("ReqWOAcct", "ReqWOAcct")
				.Columns("ReqWOAcct").HeaderText = "ReqWOAcct"
				.Columns("ReqWOAcct").Width = 10
				.Columns("ReqWOAcct").ReadOnly = True
				.Columns("ReqWOAcct").Visible = False
				.Columns("ReqWOAcct").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns("ReqWOAcct").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns.Add("CanAppWOAcct", "CanAppWOAcct")
				.Columns("CanAppWOAcct").HeaderText = "CanAppWOAcct"
				.Columns("CanAppWOAcct").Width = 10
				.Columns("CanAppWOAcct").ReadOnly = True
				.Columns("CanAppWOAcct").Visible = False
				.Columns("CanAppWOAcct").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns("CanAppWOAcct").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("Date Queued", "Date Queued")
				.Columns("Date Queued").HeaderText = "Date Queued"
				.Columns("Date Queued").Width = 70
				.Columns("Date Queued").ReadOnly = True
				.Columns("Date Queued").Visible = True
				.Columns("Date Queued").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns("Date Queued").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("PO Type", "PO Type")
				.Columns("PO Type").HeaderText = "PO Type"
				.Columns("PO Type").Width = 40
				.Columns("PO Type").ReadOnly = True
				.Columns("PO Type").Visible = True
				.Columns("PO Type").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns("PO Type").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

			End With
			' Runs only after every column above exists and only if nothing above threw. It
			' receives the grid, three flags and the key "grdQueueResults", which differs from the
			' second grid's key.
			LoadGridSettings(Me.grdQueueResults, True, True, False, "grdQueueResults")

		Catch ex As Exception

		End Try

		' This block is separate from the first one, so this grid is still built after a failure
		' in the first grid.
		Try

			With Me.grdHRWFQueueResults
				' Column generation is turned off before DataSource is set later on, so binding
				' _dvHRWFQueue does not add a column for every field of the view; only the columns
				' declared here appear.
				.AutoGenerateColumns = False
				.Editable = True
				.ReadOnly = False
				.RowHeadersWidth = 25
				.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

				' _CheckCol2 is a separate column object from _CheckCol because one column
				' instance cannot belong to two grids.
				.Columns.Add(_CheckCol2)
				' The rename uses index 0, which finds the checkbox only because it is the first
				' column added; adding another column before it would rename the wrong one.
				.Columns(0).Name = CHRWFCheckBox
				.Columns(CHRWFCheckBox).HeaderText = ""
				.Columns(CHRWFCheckBox).Width = 25
				.Columns(CHRWFCheckBox).ReadOnly = False
				.Columns(CHRWFCheckBox).Visible = True
				.Columns(CHRWFCheckBox).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

				' The sequence column is hidden and keeps its constant as its header; its values
				' stay in the bound row for code to read.
				.Columns.Add(CHRWFSeq, CHRWFSeq)
				.Columns(CHRWFSeq).HeaderText = CHRWFSeq
				.Columns(CHRWFSeq).Width = 25
				.Columns(CHRWFSeq).ReadOnly = True
				.Columns(CHRWFSeq).Visible = False
				.Columns(CHRWFSeq).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns(CHRWFSeq).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft


				' In this grid the column headed "Se" is CHRWFSeries, while CHRWFSeq above stays
				' hidden. Code reading the shown "Se" value must use CHRWFSeries.
				.Columns.Add(CHRWFSeries, CHRWFSeries)

				.Columns(CHRWFSeries).HeaderText = "Se"

				.Columns(CHRWFSeries).Width = 25
				.Columns(CHRWFSeries).ReadOnly = True
				.Columns(CHRWFSeries).Visible = True
				.Columns(CHRWFSeries).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns(CHRWFSeries).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				' The suffix column is hidden; its "Sf" header only appears if it is made visible.
				.Columns.Add(CHRWFSuffix, CHRWFSuffix)
				.Columns(CHRWFSuffix).HeaderText = "Sf"
				.Columns(CHRWFSuffix).Width = 25
				.Columns(CHRWFSuffix).ReadOnly = True
				.Columns(CHRWFSuffix).Visible = False
				.Columns(CHRWFSuffix).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns(CHRWFSuffix).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft


				' The request number is right-aligned in its cells, as numbers are, while its
				' header stays left-aligned like the others.
				.Columns.Add(CHRWFReqNo, CHRWFReqNo)
				.Columns(CHRWFReqNo).HeaderText = "Request"
				.Columns(CHRWFReqNo).Width = 75
				.Columns(CHRWFReqNo).ReadOnly = True
				.Columns(CHRWFReqNo).Visible = True
				.Columns(CHRWFReqNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
				.Columns(CHRWFReqNo).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add(CHRWFReqDesc, CHRWFReqDesc)
				.Columns(CHRWFReqDesc).HeaderText = "Request Description"
				.Columns(CHRWFReqDesc).Width = 210
				.Columns(CHRWFReqDesc).ReadOnly = True
				.Columns(CHRWFReqDesc).Visible = True
				.Columns(CHRWFReqDesc).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns(CHRWFReqDesc).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft



				' The function ID is hidden and the function description next to it is shown, so
				' code can work with the ID while the user reads the text.
				.Columns.Add(CHRWFFunctionID, CHRWFFunctionID)
				.Columns(CHRWFFunctionID).HeaderText = "Function"
				.Columns(CHRWFFunctionID).Width = 70
				.Columns(CHRWFFunctionID).ReadOnly = True
				.Columns(CHRWFFunctionID).Visible = False
				.Columns(CHRWFFunctionID).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns(CHRWFFunctionID).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add(CHRWFFunctionDesc, CHRWFFunctionDesc)
				.Columns(CHRWFFunctionDesc).HeaderText = "Function  (Workflow)"
				.Columns(CHRWFFunctionDesc).Width = 210
				.Columns(CHRWFFunctionDesc).ReadOnly = True
				.Columns(CHRWFFunctionDesc).Visible = True
				.Columns(CHRWFFunctionDesc).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns(CHRWFFunctionDesc).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add(CHRWFFunctionType, CHRWFFunctionType)
				.Columns(CHRWFFunctionType).HeaderText = "Function Type"
				.Columns(CHRWFFunctionType).Width = 70
				.Columns(CHRWFFunctionType).ReadOnly = True
				.Columns(CHRWFFunctionType).Visible = False
				.Columns(CHRWFFunctionType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns(CHRWFFunctionType).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				' CHRWFRefNode and CHRWFRef are both hidden and right-aligned; they carry
				' reference data for code rather than for display.
				.Columns.Add(CHRWFRefNode, CHRWFRefNode)
				.Columns(CHRWFRefNode).HeaderText = CHRWFRefNode
				.Columns(CHRWFRefNode).Width = 70
				.Columns(CHRWFRefNode).ReadOnly = True
				.Columns(CHRWFRefNode).Visible = False
				.Columns(CHRWFRefNode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
				.Columns(CHRWFRefNode).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add(CHRWFRef, CHRWFRef)
				.Columns(CHRWFRef).HeaderText = "Reference"
				.Columns(CHRWFRef).Width = 70
				.Columns(CHRWFRef).ReadOnly = True
				.Columns(CHRWFRef).Visible = False
				.Columns(CHRWFRef).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
				.Columns(CHRWFRef).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add(CHRWFReqDate, CHRWFReqDate)
				.Columns(CHRWFReqDate).HeaderText = "Request Submitted"
				.Columns(CHRWFReqDate).Width = 70
				.Columns(CHRWFReqDate).ReadOnly = True
				.Columns(CHRWFReqDate).Visible = True
				.Columns(CHRWFReqDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns(CHRWFReqDate).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add(CHRWFReqID, CHRWFReqID)
				.Columns(CHRWFReqID).HeaderText = "Requestor"
				.Columns(CHRWFReqID).Width = 70
				.Columns(CHRWFReqID).ReadOnly = True
				.Columns(CHRWFReqID).Visible = True
				.Columns(CHRWFReqID).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns(CHRWFReqID).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add(CHRWFAppNotes, CHRWFAppNotes)
				.Columns(CHRWFAppNotes).HeaderText = "App Notes"
				.Columns(CHRWFAppNotes).Width = 45
				.Columns(CHRWFAppNotes).ReadOnly = True
				.Columns(CHRWFAppNotes).Visible = True
				.Columns(CHRWFAppNotes).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns(CHRWFAppNotes).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add(CHRWFReqNotes, CHRWFReqNotes)
				.Columns(CHRWFReqNotes).HeaderText = "Req Notes"
				.Columns(CHRWFReqNotes).Width = 45
				.Columns(CHRWFReqNotes).ReadOnly = True
				.Columns(CHRWFReqNotes).Visible = True
				.Columns(CHRWFReqNotes).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns(CHRWFReqNotes).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add(CHRWFAttachments, CHRWFAttachments)
				.Columns(CHRWFAttachments).HeaderText = "AT"
				.Columns(CHRWFAttachments).Width = 45
				.Columns(CHRWFAttachments).ReadOnly = True
				' The same "QDBI" test as in the first grid, so attachment columns show or hide
				' together in both grids; a Nothing ServerDataType throws here too and ends this
				' grid's setup.
				If GLSocketProxy.ServerDataType.Trim = "QDBI" Then
					.Columns(CHRWFAttachments).Visible = True
				Else
					.Columns(CHRWFAttachments).Visible = False
				End If
				.Columns(CHRWFAttachments).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns(CHRWFAttachments).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

				.Columns.Add(CHRWFQueue, CHRWFQueue)
				.Columns(CHRWFQueue).HeaderText = "Queue Name"
				.Columns(CHRWFQueue).Width = 200
				.Columns(CHRWFQueue).ReadOnly = True
				.Columns(CHRWFQueue).Visible = True
				.Columns(CHRWFQueue).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns(CHRWFQueue).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add(CHRWFQueueDate, CHRWFQueueDate)
				.Columns(CHRWFQueueDate).HeaderText = "Date Queued"
				.Columns(CHRWFQueueDate).Width = 70
				.Columns(CHRWFQueueDate).ReadOnly = True
				.Columns(CHRWFQueueDate).Visible = True
				.Columns(CHRWFQueueDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns(CHRWFQueueDate).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft


				' The end-of-route column is hidden and keeps its constant as its header.
				.Columns.Add(CHRWFEndofRoute, CHRWFEndofRoute)
				.Columns(CHRWFEndofRoute).HeaderText = CHRWFEndofRoute
				.Columns(CHRWFEndofRoute).Width = 25
				.Columns(CHRWFEndofRoute).ReadOnly = True
				.Columns(CHRWFEndofRoute).Visible = False
				.Columns(CHRWFEndofRoute).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns(CHRWFEndofRoute).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				' Year is named with a literal rather than a constant, and its binding further
				' down uses the same literal, so the data view needs a field named exactly "Year".
				.Columns.Add("Year", "Year")
				.Columns("Year").HeaderText = "Year"
				.Columns("Year").Width = 25
				.Columns("Year").ReadOnly = True
				.Columns("Year").Visible = False
				.Columns("Year").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
				.Columns("Year").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft


				' CHRWFExtraData and CHRWFExtraDataYesNo share the header "Request Data" and are
				' meant to show one at a time, depending on qcmbMode.
				.Columns.Add(CHRWFExtraData, CHRWFExtraData)
				.Columns(CHRWFExtraData).HeaderText = "Request Data"
				.Columns(CHRWFExtraData).Width = 45
				.Columns(CHRWFExtraData).ReadOnly = True
				Try
					' With an empty selected mode value this column is hidden and the Yes/No
					' column is shown; with any other value the reverse. If SelectedValue is
					' Nothing, ToString throws, the inner Catch ignores it, and the column keeps
					' the default Visible = True.
					If qcmbMode.SelectedValue.ToString = "" Then
						.Columns(CHRWFExtraData).Visible = False
					Else
						.Columns(CHRWFExtraData).Visible = True
					End If
				Catch : End Try

				.Columns(CHRWFExtraData).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns(CHRWFExtraData).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add(CHRWFExtraDataYesNo, CHRWFExtraDataYesNo)
				.Columns(CHRWFExtraDataYesNo).HeaderText = "Request Data"
				.Columns(CHRWFExtraDataYesNo).Width = 45
				.Columns(CHRWFExtraDataYesNo).ReadOnly = True
				Try
					' This is the reverse of the test above. When SelectedValue is Nothing, both
					' inner Catch blocks fire and both "Request Data" columns stay visible; the
					' inner Try blocks stop that error from ending the grid's setup.
					If qcmbMode.SelectedValue.ToString = "" Then
						.Columns(CHRWFExtraDataYesNo).Visible = True
					Else
						.Columns(CHRWFExtraDataYesNo).Visible = False
					End If

				Catch : End Try

				.Columns(CHRWFExtraDataYesNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
				.Columns(CHRWFExtraDataYesNo).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

				' DataSource is set after every column has been added but before the
				' DataPropertyName mappings. With column generation off, the columns are bound to
				' the view's fields once those names are set in the lines that follow.
				.DataSource = _dvHRWFQueue
				' Each column is bound to the view field with the same name as the column, so a
				' column only shows data when _dvHRWFQueue has a field of that exact name. Here
				' that includes the checkbox, so check state is kept in the view, unlike the
				' unbound checkbox of the first grid.
				.Columns(CHRWFCheckBox).DataPropertyName = CHRWFCheckBox
				.Columns(CHRWFSeq).DataPropertyName = CHRWFSeq
				.Columns(CHRWFSeries).DataPropertyName = CHRWFSeries
				.Columns(CHRWFSuffix).DataPropertyName = CHRWFSuffix

				.Columns(CHRWFReqNo).DataPropertyName = CHRWFReqNo
				.Columns(CHRWFReqDesc).DataPropertyName = CHRWFReqDesc
				.Columns(CHRWFFunctionID).DataPropertyName = CHRWFFunctionID
				.Columns(CHRWFFunctionDesc).DataPropertyName = CHRWFFunctionDesc
				.Columns(CHRWFFunctionType).DataPropertyName = CHRWFFunctionType
				.Columns(CHRWFRefNode).DataPropertyName = CHRWFRefNode
				.Columns(CHRWFRef).DataPropertyName = CHRWFRef
				.Columns(CHRWFReqDate).DataPropertyName = CHRWFReqDate
				.Columns(CHRWFReqID).DataPropertyName = CHRWFReqID

				.Columns(CHRWFQueue).DataPropertyName = CHRWFQueue
				.Columns(CHRWFQueueDate).DataPropertyName = CHRWFQueueDate
				.Columns(CHRWFAppNotes).DataPropertyName = CHRWFAppNotes
				.Columns(CHRWFReqNotes).DataPropertyName = CHRWFReqNotes
				.Columns(CHRWFAttachments).DataPropertyName = CHRWFAttachments
				.Columns(CHRWFExtraData).DataPropertyName = CHRWFExtraData
				.Columns(CHRWFExtraDataYesNo).DataPropertyName = CHRWFExtraDataYesNo
				.Columns(CHRWFEndofRoute).DataPropertyName = CHRWFEndofRoute
				.Columns("Year").DataPropertyName = "Year"

			End With
			' As with the first grid, this runs only when every step above succeeded. It uses the
			' settings key "HRWFQueueGrid" and passes False as its second flag where the first
			' grid passes True.
			LoadGridSettings(Me.grdHRWFQueueResults, True, False, False, "HRWFQueueGrid")

		Catch ex As Exception

		End Try


		' The function always returns Nothing, both on success and after a swallowed exception, so
		' its return value tells the caller nothing about whether the grids were built.
		Return Nothing

	End Function


End Class
