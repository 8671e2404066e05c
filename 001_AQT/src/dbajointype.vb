' Demonstrates SQL join types on a form, using a customer grid and a revenue grid as two fixed
' sample tables and a third grid for the join result. Loading fills the two source grids once and
' then builds the result for an inner join. Choosing a join option afterwards stores its index in
' jtype, rebuilds the result grid from that value, and refreshes the explanation text and
' highlight panels. jtype is the shared state, so it must be set before loadGridxgc runs. The
' result rows are written out by hand rather than computed from the source grids, so the two must
' be kept in step manually.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class dbajointype
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Selected join type: 0 inner, 1 left outer, 2 right outer, 3 full outer. These values match
	''' both the Select Case in join_desc and the conditions in loadGridxgc.
	''' </summary>
	Dim jtype As Short
	
	''' <summary>
	''' Sets the explanation text and panel colours for the chosen join. Picture1 and Picture2 take
	''' Picture3's highlight colour when the left or right table keeps its unmatched rows; otherwise
	''' they are white. An index outside 0 to 3 matches no case, so the text and both panel colours
	''' stay as they were.
	''' </summary>
	Private Sub join_desc(ByRef index As Short)
		
		Try
			Picture3.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFF80)
			Select Case index
				Case 0
					Label4.Text = "Inner join shows rows only when they match in both tables:" & vbCrLf & vbCrLf & "Customers which did not have any revenue are excluded from the result" & vbCrLf & vbCrLf & "Revenue items which do not come from a customer are also excluded" & vbCrLf & vbCrLf & "This query is often used in cases when you know there will be a match between these tables (eg. when one is a lookup-table)."
					Picture1.BackColor = System.Drawing.Color.White
					Picture2.BackColor = System.Drawing.Color.White
				Case 1
					Label4.Text = "Left Outer join gives all rows from the left table (even if they don't have a match in the right table), plus the matching rows in the right table." & vbCrLf & vbCrLf & "This might be a suitable query to show all customers, and their revenue (if any)" & vbCrLf & vbCrLf & "Revenue items which do not come from a customer are excluded." & vbCrLf & vbCrLf & "Where there is a Customer but no Revenue, the Revenue columns are NULL"
					Picture1.BackColor = Picture3.BackColor
					Picture2.BackColor = System.Drawing.Color.White
				Case 2
					Label4.Text = "Right Outer join gives all rows from the right table (even if they don't have a match in the left table), plus the matching rows in the left table." & vbCrLf & vbCrLf & "This might be a suitable query to show all revenue, and the associated customer (if any)" & vbCrLf & vbCrLf & "Customers which did not have any revenue are excluded from the result" & vbCrLf & vbCrLf & "Where there is Revenue but no Customer, the Customer columns are NULL"
					Picture1.BackColor = System.Drawing.Color.White
					Picture2.BackColor = Picture3.BackColor
				Case 3
					Label4.Text = "Full Outer join gives rows from both tables (even if they don't have a match in the other table)" & vbCrLf & vbCrLf & "All rows in both tables are shown" & vbCrLf & vbCrLf & "This is generally a less useful query than the others."
					Picture1.BackColor = Picture3.BackColor
					Picture2.BackColor = Picture3.BackColor
			End Select
		Catch ex As Exception
			Call err_msg_simple("dbajointype > join_desc: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		Me.Close()
	End Sub
	
	
	Private Sub dbajointype_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim j As Integer
		
		Try
			Call initialise_form(Me)
			
			' The grids stay hidden while they are configured and filled, and are shown only at
			' the end. If any step throws, the handler reports it and the grids remain hidden.
			xga.Visible = False
			xgb.Visible = False
			xgc.Visible = False
			
			Call grid_setup_xg(xga, True, True, "simple")
			Call grid_setup_xg(xgb, True, True, "simple")
			Call grid_setup_xg(xgc, True, True, "simple")
			
			Call grid_setcols_xg(xga, "Customer,Name,City", "40,110,80", False, "", "", "", True, "", False, "")
			Call grid_setcols_xg(xgb, "Customer,Month,Sales", "60,60,60", False, "", "", "", True, "", False, "")
			Call grid_setcols_xg(xgc, "Customer,Name,City,Revenue Customer,Month,Sales", "40,110,80,120,60,60", False, "", "", "", True, "", False, "")
			
			' Each source grid needs four empty rows here because loadGridxga and loadGridxgb
			' write into DataRows(0) to DataRows(3) by index rather than adding rows.
			For j = 0 To 3
				Call xga.DataRows.AddNew.EndEdit()
				Call xgb.DataRows.AddNew.EndEdit()
			Next 
			
			Call loadGridxga()
			Call loadGridxgb()
			
			' jtype must be set before loadGridxgc, which reads it to decide which unmatched rows
			' to add. The value 0 gives the inner-join result that join_desc(0) describes.
			jtype = 0
			
			Call loadGridxgc()
			
			Call join_desc(0)
			
			xga.Visible = True
			xgb.Visible = True
			xgc.Visible = True
		Catch ex As Exception
			Call err_msg_simple("dbajointype > dbajointype_Load: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub loadGridxga()
		
		xga.DataRows(0).Cells(0).Value = "0001"
		xga.DataRows(0).Cells(1).Value = "Anna Berger"
		xga.DataRows(0).Cells(2).Value = "Mammoth"
		
		xga.DataRows(1).Cells(0).Value = "0002"
		xga.DataRows(1).Cells(1).Value = "Tom Hadley"
		xga.DataRows(1).Cells(2).Value = "Sheffield"
		
		xga.DataRows(2).Cells(0).Value = "0003"
		xga.DataRows(2).Cells(1).Value = "Luc Moreau"
		xga.DataRows(2).Cells(2).Value = "Aix"
		
		xga.DataRows(3).Cells(0).Value = "0004"
		xga.DataRows(3).Cells(1).Value = "Ruth Okafor"
		xga.DataRows(3).Cells(2).Value = "Pohara"
	End Sub
	
	Private Sub loadGridxgb()
		
		xgb.DataRows(0).Cells(0).Value = "0001"
		xgb.DataRows(0).Cells(1).Value = "Feb"
		xgb.DataRows(0).Cells(2).Value = "$2000"
		
		xgb.DataRows(1).Cells(0).Value = "0001"
		xgb.DataRows(1).Cells(1).Value = "Mar"
		xgb.DataRows(1).Cells(2).Value = "$1500"
		
		xgb.DataRows(2).Cells(0).Value = "0003"
		xgb.DataRows(2).Cells(1).Value = "Feb"
		xgb.DataRows(2).Cells(2).Value = "$2000"
		
		' The (cash) key has no matching customer row, so this revenue item appears in the result
		' only for right and full outer joins.
		xgb.DataRows(3).Cells(0).Value = "(cash)"
		xgb.DataRows(3).Cells(1).Value = "Mar"
		xgb.DataRows(3).Cells(2).Value = "$900"
	End Sub
	
	Private Sub loadGridxgc()
		
		Try
			' Clearing first lets the grid be rebuilt from scratch on every join change. Rows are
			' added in customer order, and the three matched rows are always present. For jtype 0
			' the result has 3 rows; 1 adds customers 0002 and 0004 for 5; 2 adds the (cash)
			' revenue row for 4; 3 adds all three for 6.
			Call xgc.DataRows.Clear()
			
			With xgc.DataRows.AddNew
				.Cells(0).Value = "0001"
				.Cells(1).Value = "Anna Berger"
				.Cells(2).Value = "Mammoth"
				.Cells(3).Value = "0001"
				.Cells(4).Value = "Feb"
				.Cells(5).Value = "$2000"
				Call .EndEdit()
			End With
			
			With xgc.DataRows.AddNew
				.Cells(0).Value = "0001"
				.Cells(1).Value = "Anna Berger"
				.Cells(2).Value = "Mammoth"
				.Cells(3).Value = "0001"
				.Cells(4).Value = "Mar"
				.Cells(5).Value = "$1500"
				Call .EndEdit()
			End With
			If jtype = 1 Or jtype = 3 Then
				With xgc.DataRows.AddNew
					.Cells(0).Value = "0002"
					.Cells(1).Value = "Tom Hadley"
					.Cells(2).Value = "Sheffield"
					' The text (null) marks where the revenue columns would be NULL for a customer
					' with no revenue.
					.Cells(3).Value = "(null)"
					.Cells(4).Value = "(null)"
					.Cells(5).Value = "(null)"
					Call .EndEdit()
				End With
			End If
			
			With xgc.DataRows.AddNew
				.Cells(0).Value = "0003"
				.Cells(1).Value = "Luc Moreau"
				.Cells(2).Value = "Aix"
				.Cells(3).Value = "0003"
				.Cells(4).Value = "Feb"
				.Cells(5).Value = "$2000"
				Call .EndEdit()
			End With
			
			If jtype = 1 Or jtype = 3 Then
				With xgc.DataRows.AddNew
					.Cells(0).Value = "0004"
					.Cells(1).Value = "Ruth Okafor"
					.Cells(2).Value = "Pohara"
					.Cells(3).Value = "(null)"
					.Cells(4).Value = "(null)"
					.Cells(5).Value = "(null)"
					Call .EndEdit()
				End With
			End If
			
			' The unmatched revenue row is appended last, after all customer rows.
			If jtype = 2 Or jtype = 3 Then
				With xgc.DataRows.AddNew
					.Cells(0).Value = "(null)"
					.Cells(1).Value = "(null)"
					.Cells(2).Value = "(null)"
					.Cells(3).Value = "(cash)"
					.Cells(4).Value = "Mar"
					.Cells(5).Value = "$900"
					Call .EndEdit()
				End With
			End If
		Catch ex As Exception
			Call err_msg_simple("dabjointype > loadGridxgc: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub optjtype_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optjtype.CheckedChanged
		Dim index As Short
		
		Try
			' CheckedChanged fires for both the button being cleared and the one being selected,
			' so only the newly checked button acts. Reading Checked from an Object sender relies
			' on late binding, which Option Strict Off allows.
			If eventSender.Checked Then
				' GetIndex returns the button's position in the optjtype control array, and that
				' position is used directly as the join type. The buttons must therefore be
				' ordered inner, left, right, full.
				index = optjtype.GetIndex(eventSender)
				jtype = index
				
				Call loadGridxgc()
				
				Call join_desc(index)
			End If
		Catch ex As Exception
			Call err_msg_simple("dbajointype > optjtype_CheckedChanged: ", ex.Message, "")
		End Try
	End Sub
End Class
