''' <summary>
''' Marks a screen that a Presenter drives. The screens' own interfaces (IDalvoViaView,
''' IVisionControlView, IVision5ControlView) add the members the presenters call.
''' </summary>
Public Interface IView
End Interface
