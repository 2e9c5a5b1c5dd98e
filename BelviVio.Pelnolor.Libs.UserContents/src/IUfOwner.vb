''' <summary>
''' コンテナの機能を提供するオーナー クラスのインターフェースです
''' </summary>
Public Interface IUfOwner

    ''' <summary>
    ''' Each of these reports success as a Boolean; UfOwnerPanel returns False from ShowContent and
    ''' CloseCurrentContent when the dirty-content query answers Cancel.
    ''' </summary>
    Function ShowContent(ByVal tp As Type, ByVal setFocus As Boolean, ByVal unloadCurrent As Boolean, ByVal argument As Object) As Boolean
    Function CloseCurrentContent(ByVal unload As Boolean) As Boolean
    Function UnloadContentFromType(ByVal tp As Type) As Boolean

    Function GetIsDirties() As Boolean
    Function QueryCloseDirtyCurrentContent() As CloseQueryState

    ReadOnly Property PrevContentType() As Type


End Interface
