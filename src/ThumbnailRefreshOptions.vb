''' <summary>
''' Integer-backed choice of which items get their thumbnails refreshed: none, only the selected
''' ones, or all.
''' </summary>
Public Enum ThumbnailRefreshOptions As Integer
    None = 0
    SelectedItemsOnly = 1
    AllItems = 2
End Enum
