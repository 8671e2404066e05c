''' <summary>
''' One entry of the object explorer browsing history, holding a tree node and its saved query
''' results.
''' </summary>
Friend Class ExplorerHist

	Public nd As System.Windows.Forms.TreeNode            'most recent explorer treenode
	Public Data As String = ""    'Saved query data
	Public numrows As Integer = 0 'number of rows in data
	Public coldef As String = ""  'query column definitions
	Public Caption As String = "" 'Caption for data window
	Public menu2_item As Short = 0    'menu2 item# on winchild window when built
	Public queryno As Short = 0   'saved_window index if window already built
	Public creator As String = ""
	Public creator_id As String = ""
	Public image As String = ""   'image for Vision UI Manager
	Public ReadOnly itemkey As String

	Sub New()
		' Time of day in milliseconds, so entries created in the same millisecond share a key and
		' keys repeat each day.
		itemkey = Now.TimeOfDay.TotalMilliseconds.ToString 'needed to clone treenode
		nd = Nothing
	End Sub

End Class
