''' <summary>
''' Contract for moving the selection to the next or previous tab.
''' </summary>
Public Interface ITabSelector
    Sub SelectNextTab()
    Sub SelectPrevTab()
End Interface
