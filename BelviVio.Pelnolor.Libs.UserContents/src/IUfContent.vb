''' <summary>
''' The owner sets Argument, then calls Showing and Shown, in that order, on each display. Closing
''' is called after ContentClosing is raised and before the control is hidden.
''' </summary>
Public Interface IUfContent
    Inherits IDisposable

    Sub SetOwner(owner As IUfOwner)

    ''' <summary>
    ''' コンテナから表示されるタイミングで呼び出されます。
    ''' </summary>
    Sub Showing()

    ''' <summary>
    ''' コンテナに対し表示後、呼び出されます。
    ''' </summary>
    Sub Shown()

    ''' <summary>
    ''' コンテナから非表示にされる前に呼び出されます。
    ''' </summary>
    Sub Closing()

    ''' <summary>
    ''' このコンテンツが更新中のデータを保持するか示します
    ''' </summary>
    Function GetIsDirty() As Boolean

    ''' <summary>
    ''' 自身に更新中のデータがある場合、その動作を問い合わせます
    ''' </summary>
    ''' <returns>取るべき動作</returns>
    Function QueryCloseDirty() As CloseQueryState

    ''' <summary>
    ''' このコンテンツの表示に使用している UserControl オブジェクトを取得します。
    ''' </summary>
    ''' <returns>UserControl オブジェクト</returns>
    ReadOnly Property Control() As Control

    ''' <summary>
    ''' このコンテンツの名前を取得または設定します
    ''' </summary>
    Property ContentName() As String

    ''' <summary>
    ''' 任意の引数オブジェクトを取得または設定します
    ''' </summary>
    Property Argument() As Object

    ''' <summary>
    ''' Instance が示すモジュールが、直前のモジュールとして特定の Type を保持していた
    ''' 場合にその Type が返されます
    ''' </summary>
    ''' <value>Type</value>
    ReadOnly Property PrevContentType As Type

End Interface
