Option Strict On
Option Explicit On
Option Infer Off

Imports BelviVio.Pelnolor.Libs

''' <summary>
''' 永続的なデータを表します。
''' </summary>
Friend NotInheritable Class PjData

#Region " フィールド "

#Region " 情報源 "

    ''' <summary>
    ''' アプリケーション固有のロックファイルのとりまとめを表します。
    ''' </summary>
    Private Shared s_BtLock As BtLock

    ''' <summary>
    ''' システムデータベースを表します。
    ''' </summary>
    Private Shared s_Sys As SystemDataStore

    ''' <summary>
    ''' ユーザデータベースを表します。
    ''' </summary>
    Private Shared s_Usr As UserDataDb

#End Region

#Region " 派生情報 "

    ''' <summary>
    ''' キー「実績届書テーブルID」のコレクションを表します。
    ''' </summary>
    Private Shared s_CTdkdCtlDic As Dictionary(Of Short, TdkdControl)

    ''' <summary>
    ''' キー「加入者異動情報ID」のコレクションを表します。
    ''' </summary>
    Private Shared s_CIdktCtlDic As Dictionary(Of Short, IdktControl)

    ''' <summary>
    ''' INI ファイルを表します。
    ''' </summary>
    Private Shared s_Dsk As IniFile

#End Region

#Region " 状態 "

    ''' <summary>
    ''' メニュー画面が初めて表示される場合、true として動作します。
    ''' </summary>
    Private Shared _MenuFirstShown As Boolean = True

#End Region


#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' クラスの新しいインスタンスを生成します。
    ''' </summary>
    ''' <remarks>
    ''' 他のクラスからこのコンストラクタを呼び出すことはできません。<br/>
    ''' このクラスのメンバは直接クラス名から呼び出してください。
    ''' </remarks>
    Private Sub New()
    End Sub

#End Region

#Region " public メソッド "


#Region " BtLock "

    ''' <summary>
    ''' アプリケーション固有のロックファイルのとりまとめを参照します。
    ''' </summary>
    Public Shared ReadOnly Property BtLock() As BtLock
        Get
            ' The lock object is created lazily on first access and reused for the process
            ' lifetime.
            If s_BtLock Is Nothing Then
                s_BtLock = New BtLock(PjPath.GetBtLockPath)
            End If
            Return s_BtLock
        End Get
    End Property

#End Region


#Region " DSys "

    ''' <summary>
    ''' システムデータベースを参照します。
    ''' </summary>
    Public Shared ReadOnly Property Sys() As SystemDataStore
        Get
            ' This is Nothing until OpenDSys or CreateDSys has run.
            Return s_Sys
        End Get
    End Property

    ''' <summary>
    ''' システムデータベースを読み込みます。
    ''' これに伴って、ユーザデータベースを閉じます。
    ''' </summary>
    Public Shared Sub OpenDSys()
        ' Opening the system database closes the user database. Usr then still refers to the
        ' disposed instance until OpenDUsr or CreateDUsr runs.
        CloseDUsr()
        s_Sys = New SystemDataStore(PjPath.GetDSysPath)
    End Sub

    ''' <summary>
    ''' システムデータベースを新規に生成します。
    ''' </summary>
    Public Shared Sub CreateDSys()
        ' Unlike OpenDSys, this leaves the user database open.
        s_Sys = New SystemDataStore(PjPath.GetDSysPath, True)
    End Sub

#End Region

#Region " DUsr "

    ''' <summary>
    ''' ユーザデータベースを参照します。
    ''' </summary>
    Public Shared ReadOnly Property Usr() As UserDataDb
        Get
            Return s_Usr
        End Get
    End Property

    ''' <summary>
    ''' ユーザデータベースを読み込みます。
    ''' </summary>
    Public Shared Sub OpenDUsr()
        ' The previous instance is disposed before it is replaced, so only one is live.
        CloseDUsr()
        s_Usr = New UserDataDb(PjPath.GetDUsrPath)
    End Sub

    ''' <summary>
    ''' ユーザデータベースを新規に生成します。
    ''' </summary>
    ''' <param name="overwrite">既存のファイルがある場合に上書きする場合は true。そうでない場合は false。</param>
    Public Shared Sub CreateDUsr(ByVal overwrite As Boolean)
        CloseDUsr()
        s_Usr = New UserDataDb(PjPath.GetDUsrPath, True, overwrite)
    End Sub

    ''' <summary>
    ''' <see cref="Usr" /> を解放します。
    ''' </summary>
    ''' <returns>
    ''' 既に <see cref="Usr" /> が解放されていたか、
    ''' ヌル参照だった場合は false。
    ''' それ以外の場合は true。
    ''' </returns>
    Public Shared Function CloseDUsr() As Boolean
        ' Dispose does not clear the field. The IsDisposed check lets repeated calls return
        ' False instead of disposing twice.
        If s_Usr Is Nothing OrElse s_Usr.IsDisposed Then
            Return False
        Else
            s_Usr.Dispose()
            Return True
        End If
    End Function

#End Region


#Region " 処理区分マスタ列データ "

    ''' <summary>
    ''' キー「実績届書テーブルID」のコレクションを参照します。
    ''' </summary>
    Public Shared ReadOnly Property CTdkdCtlDic() As Dictionary(Of Short, TdkdControl)
        Get
            ' Built on first access from Sys and Usr, so both must be open by then. It is not
            ' rebuilt when Sys is reopened.
            If s_CTdkdCtlDic Is Nothing Then
                RecreateCTdkdCtlDic()
            End If
            Return s_CTdkdCtlDic
        End Get
    End Property

    ''' <summary>
    ''' <see cref="PjData.CTdkdCtlDic" /> を再生成します。
    ''' </summary>
    Private Shared Sub RecreateCTdkdCtlDic()
        ' ToDictionary throws if two current rows share a TdkdID. Each control captures
        ' Usr.UseN2 at construction.
        s_CTdkdCtlDic = _
            Sys.TdkdCtlTable.AsCurrentRows _
            .Select(Function(r) New TdkdControl(r, Usr.UseN2)) _
            .ToDictionary(Function(c) c.TdkdID)
    End Sub

    ''' <summary>
    ''' キー「加入者異動情報ID」のコレクションを参照します。
    ''' </summary>
    Public Shared ReadOnly Property CIdktCtlDic() As Dictionary(Of Short, IdktControl)
        Get
            ' Built on first access; RefreshUseN2 rebuilds it with the current UseN2.
            If s_CIdktCtlDic Is Nothing Then
                RecreateCIdktCtlDic()
            End If
            Return s_CIdktCtlDic
        End Get
    End Property

    ''' <summary>
    ''' <see cref="PjData.CIdktCtlDic" /> を再生成します。
    ''' </summary>
    Private Shared Sub RecreateCIdktCtlDic()
        s_CIdktCtlDic = _
            Sys.IdktCtlTable.AsCurrentRows _
            .Select(Function(r) New IdktControl(r, Usr.UseN2)) _
            .ToDictionary(Function(c) c.IdktID)
    End Sub

#End Region


#Region " UseN2 "

    ''' <summary>
    ''' <see cref="UserDataDb.UseN2" /> および、<see cref="PjData.CTdkdCtlDic" />、<see cref="PjData.CIdktCtlDic" /> をリフレッシュします。
    ''' </summary>
    Public Shared Sub RefreshUseN2()
        ' UseN2 must be reset before the rebuild, because each TdkdControl reads Usr.UseN2
        ' when constructed.
        Usr.ResetUseN2()
        RecreateCTdkdCtlDic()
        RecreateCIdktCtlDic()
    End Sub

#End Region


#Region " TDKD_DATA, IDKT_DATA "

    ''' <summary>
    ''' 現版にしたがい、<see cref="ITdkdDataFormat" /> のインスタンスを返します。
    ''' </summary>
    Public Shared Function GetTdkdDataFormat_Current() As ITdkdDataFormat
        ' Each call returns a new instance. Switching the current format version is done only
        ' here.
        Return New TdkdDataFormat02
    End Function

    ''' <summary>
    ''' 現版にしたがい、<see cref="IIdktDataFormat" /> のインスタンスを返します。
    ''' </summary>
    Public Shared Function GetIdktDataFormat_Current() As IIdktDataFormat
        Return New IdktDataFormat02
    End Function

    ''' <summary>
    ''' 現版にしたがい、<see cref="IJgyoDataFormat" /> のインスタンスを返します。
    ''' </summary>
    Public Shared Function GetJgyoDataFormat_Current() As IJgyoDataFormat
        Return New JgyoDataFormat02
    End Function

#End Region

#Region " Dsk "

    ''' <summary>
    ''' Dsk ファイルを参照します。
    ''' </summary>
    Public Shared ReadOnly Property Dsk() As IniFile
        Get
            If s_Dsk Is Nothing Then
                ' Opened once. Later changes to the Dsk path are not picked up.
                s_Dsk = New IniFile(PjPath.GetDskPath, False)
            End If
            Return s_Dsk
        End Get
    End Property

#End Region

#Region " 状態 "

    ''' <summary>
    ''' メニュー画面が初めて表示される場合、true。
    ''' メニュー以外が初めて表示される場合は false。
    ''' </summary>
    Public Shared Property MenuFirstShown() As Boolean
        Get
            ' True until a caller sets it. Nothing in this class resets it.
            Return _MenuFirstShown
        End Get
        Set(ByVal value As Boolean)
            _MenuFirstShown = value
        End Set
    End Property

#End Region

#End Region

End Class
