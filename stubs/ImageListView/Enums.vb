' Stands in for the View and ColumnType enumerations of Manina.Windows.Forms.ImageListView.

''' <summary>How the items of an ImageListView are shown.</summary>
Public Enum View
    Thumbnails
    Gallery
    Pane
    Details
End Enum

''' <summary>The columns shown in the Details view.</summary>
Public Enum ColumnType
    Name
    FilePath
    FileSize
    DateModified
End Enum
