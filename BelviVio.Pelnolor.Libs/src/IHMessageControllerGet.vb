''' <summary>メッセージコントローラを取得するためのインターフェイス。
''' </summary>
Public Interface IHMessageControllerGet
    ''' <summary>メッセージコントローラを取得します。
    ''' </summary>
    Function GetHMessageController() As IHMessageController
End Interface
