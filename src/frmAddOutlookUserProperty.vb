' Dialog that registers a new Outlook user-defined field, with a Cancel button that just closes
' it. The create handler rejects names containing [, ], _ or # and names reported by
' Check_If_Outlook_Field_Exists. It then searches the Outlook_Fields recordset for the name. If no
' row matches, it calls Add_Outlook_Field with the type chosen in the combo box and stores that
' type in a new row.
Imports ADODB
Friend Class frmAddOutlookUserProperty
	
	Private Sub CancelUserField_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelUserField.Click
		Me.Close()
	End Sub
	
	Private Sub CreateUserfield_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CreateUserfield.Click
		
		Dim Outlook_Fields As Recordset
		Outlook_Fields = New Recordset
		
		On Error GoTo Err_Handler
		
		' A name is rejected if any of the four characters appears anywhere in it, e.g. "Due_Date"
		' fails on the underscore.
		If InStr(txtOutlookUserField.Text, "[") > 0 Or InStr(txtOutlookUserField.Text, "]") > 0 Or InStr(txtOutlookUserField.Text, "_") > 0 Or InStr(txtOutlookUserField.Text, "#") > 0 Then
			MsgBox("Error: Outlook User Defined Fields may not have a [, ], _, or # in the field name." & vbCrLf & "Enter a different field name.")
			Exit Sub
		End If
		
		' An empty name does nothing and shows no message.
		If Len(txtOutlookUserField.Text) > 0 Then
			If Check_If_Outlook_Field_Exists(txtOutlookUserField.Text) Then
				MsgBox("A field with that name already exists.")
				Exit Sub
			End If
			
			Open_Records("Outlook_Fields", CursorLocationEnum.adUseClient, "Create User Field:1", Outlook_Fields)
			
			' ADO Find searches forward from the current row, so starting at the first row covers
			' the whole table; an empty recordset is at BOF and skips the move.
			If Not Outlook_Fields.BOF Then Outlook_Fields.MoveFirst()
			
			Dim Lookfor As String
			Lookfor = "Outlook_Field = " & Search_String_Quote_Fixer(txtOutlookUserField.Text)
			
			Call Outlook_Fields.Find(Lookfor)
			' EOF after Find means no row matched the name.
			If Outlook_Fields.EOF Then
				Outlook_Fields.AddNew()
				Outlook_Fields.Fields("Outlook_Field").Value = txtOutlookUserField.Text
				Select Case ComboUserFieldType.Text
					Case "String"
						Add_Outlook_Field(txtOutlookUserField.Text, olText, True)
						Outlook_Fields.Fields("Outlook_Field_Type").Value = olText
						MsgBox("Field " & txtOutlookUserField.Text & " added to Outlook User fields.")
						txtOutlookUserField.Text = ""
					Case "Date/Time"
						Add_Outlook_Field(txtOutlookUserField.Text, olDateTime, True)
						Outlook_Fields.Fields("Outlook_Field_Type").Value = olDateTime
						MsgBox("Field " & txtOutlookUserField.Text & " added to Outlook User fields.")
						txtOutlookUserField.Text = ""
					Case "Number"
						Add_Outlook_Field(txtOutlookUserField.Text, olNumber, True)
						Outlook_Fields.Fields("Outlook_Field_Type").Value = olNumber
						MsgBox("Field " & txtOutlookUserField.Text & " added to Outlook User fields.")
						txtOutlookUserField.Text = ""
					' Any other combo text exits before Update, so the row begun by AddNew is not
					' saved by this code.
					Case Else
						MsgBox("Invalid Type Chosen")
						Close_Records(Outlook_Fields)
						Exit Sub
				End Select
				Outlook_Fields.Update()
				Outlook_Fields.Requery()
			Else
				MsgBox("The field " & txtOutlookUserField.Text & " already exists.")
				txtOutlookUserField.Text = ""
			End If
			
			Close_Records(Outlook_Fields)
			
		End If
		
StExit: 
		Exit Sub
		
' Any runtime error closes the recordset, reports the error text, then resumes at StExit to leave.
Err_Handler: 
		Close_Records(Outlook_Fields)
		MsgBox("Error on adding Outlook Field. Error: " & Err.Description)
		Resume StExit
		
	End Sub
End Class
