' Provides a grid combo-box viewer that falls back to a chosen image for the "any value" filter
' entry. It also provides two plain holders that describe a foreign key and its column pairs.
' fkobj keeps its column pairs in cols and joins their names into comma-separated key lists.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Imports Xceed.Grid
Imports Xceed.Grid.Data
Imports Xceed.Grid.Core
Imports Xceed.Grid.Aggregates
Imports Xceed.Grid.Editors
Imports Xceed.Grid.Printing
Imports Xceed.Grid.Viewers


Imports Syncfusion.Windows
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Grouping

Friend Class FilterViewer
	Inherits Xceed.Grid.Viewers.ComboBoxViewer

	Private m_anyImage As Image

	Public Property AnyImage() As Image
		Get
			Return m_anyImage
		End Get
		Set(ByVal Value As Image)
			m_anyImage = Value
		End Set
	End Property


	''' <summary>
	''' The base viewer's image wins, and AnyImage is only a fallback for a FilterKey of type
	''' AnyValue; every other value gets Nothing.
	''' </summary>
	Protected Overrides Function GetImageCore(ByVal value As Object, ByVal formatInfo As CellImageFormatInfo, ByVal gridElement As GridElement) As System.Drawing.Image
		Dim image As Image = MyBase.GetImageCore(value, formatInfo, gridElement)
		If image IsNot Nothing Then Return image
		Dim filterKey As FilterKey = TryCast(value, FilterKey)
		If (filterKey IsNot Nothing) AndAlso (m_anyImage IsNot Nothing) AndAlso (filterKey.FilterKeyType = FilterKeyType.AnyValue) Then
			Return m_anyImage
		End If
		Return Nothing
	End Function

End Class
''' <summary>
''' Holds one column pairing of a foreign key: the referenced key column and the referencing column.
''' </summary>
Friend Class fkcolobj
	Public pk_colname As String = ""
	Public fk_colname As String = ""
End Class
Friend Class fkobj
	Public pk_dbname As String = ""
	Public pk_schema As String = ""

	Public pk_tabname As String = ""

	Public pk_name As String = ""
	Public pk_fullname As String = ""
	Public fk_dbname As String = ""
	Public fk_schema As String = ""
	Public fk_tabname As String = ""
	Public fk_name As String = ""
	Public fk_fullname As String = ""
	Public upd_rule As String = ""
	Public del_rule As String = ""
	Public f_kname As String = ""
	''' <summary>
	''' pklist and fklist treat every element as fkcolobj, so any other item type fails when they
	''' are read.
	''' </summary>
	Public cols As New Collection

	''' <summary>
	''' Joins each entry's pk_colname with ", ": columns A then B give "A, B", and an empty cols
	''' gives an empty string.
	''' </summary>
	Public ReadOnly Property pklist() As String
		Get
			Dim col As fkcolobj
			Dim crit = ""
			For Each col In cols
				If Len(crit) > 0 Then
					crit = crit & ", "
				End If
				crit = crit & col.pk_colname
			Next
			Return crit
		End Get
	End Property
	''' <summary>
	''' Uses the same join over fk_colname in the same order, so its positions line up with pklist.
	''' </summary>
	Public ReadOnly Property fklist() As String
		Get
			Dim col As fkcolobj
			Dim crit = ""
			For Each col In cols
				If Len(crit) > 0 Then
					crit = crit & ", "
				End If
				crit = crit & col.fk_colname
			Next
			Return crit
		End Get
	End Property
End Class
