''' <summary>
''' A panel that the main window docks in its calendar area or shows in its own FormPanelPopUp.
''' </summary>
Public Interface IPopUpAblePanel
    Event PanelPopOut(ByVal sender As IPopUpAblePanel)
    Event PanelPopIn(ByVal sender As IPopUpAblePanel)
    Sub CloseThis()
    ReadOnly Property PoppedUp As Boolean
    Property Opened As Boolean
End Interface
